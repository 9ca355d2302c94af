' Builds a printable product-disposition sheet in a new Excel workbook from the outgoing-product
' records dated on the chosen day, then opens Excel's print dialog. The accept handler first lays
' out the field row and a two-row table header. It then walks four header tables in turn. For each
' header row it reads the detail rows on a second connection and appends one sheet row per detail
' row, with the running row index Registro shared across all four passes. After the data it closes
' the table, adds the observations box, the signature lines and the page layout, while Limpiar
' restores the form's default inputs on load, on the clear button and when the form closes.
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient

''' <summary>
''' Every input the report uses (date, area, base registro, description, observations) is read from
''' this form's controls at the moment Accept is clicked; nothing is kept between clicks.
''' </summary>
Public Class FrmDisposicionProducto

    ''' <summary>
    ''' Starts the form with the same defaults the clear button sets.
    ''' </summary>
    Private Sub FrmDisposicionProducto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Limpiar()
    End Sub

    ''' <summary>
    ''' Builds the whole report in one pass; Registro is the only row cursor and each section moves
    ''' it down, so adding or reordering a section means adjusting every offset that follows it.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        ' Row 9 holds the Fecha/Área/Folio row; the table header then goes at fixed rows 11–12 and
        ' data starts at row 13.
        Dim Registro As Integer = 9
        Dim xlApp As Excel.Application
        Dim xlLibro As Excel.Workbook
        Dim xlHoja As Excel.Worksheet
        Dim Gris As Color = Color.FromArgb(0, 197, 224, 179)
        ' GrisI is the fill applied to the label cells, the table header, and the observations
        ' title.
        Dim GrisI As Color = Color.FromArgb(0, 217, 217, 217)
        Dim Fecha As Date = Today
        ' Each Id_ variable holds the key of the current header row of one of the four tables and
        ' is passed as @Id to that table's detail query.
        Dim Id_SalidaPTDesecho As String = ""
        Dim Id_SalidaPT As String = ""
        Dim Id_SalidaPTReproceso As String = ""
        Dim Id_SalidaPTPulpa As String = ""
        ' Producto, Lote, Cantidad, BaseRegistro and Descripcion are overwritten for every detail
        ' row just before being written to the sheet.
        Dim Producto As String = ""
        Dim Lote As String = ""
        Dim Cantidad As String = ""
        Dim BaseRegistro As String = ""
        Dim Descripcion As String = ""
        'Aplicacion Excel
        xlApp = New Excel.Application
        ' The window is shown and brought forward by minimizing and then maximizing it. The wait
        ' cursor and Interactive = False keep the user out of the sheet while it is filled, and
        ' both are restored at the end and again in Finally.
        xlApp.Visible = True
        xlApp.WindowState = Excel.XlWindowState.xlMinimized
        xlApp.WindowState = Excel.XlWindowState.xlMaximized
        xlApp.Cursor = Excel.XlMousePointer.xlWait
        xlApp.Interactive = False
        'Crear el libro
        xlLibro = xlApp.Workbooks.Add
        'Adicionar hoja de excel a libro
        xlHoja = xlLibro.Worksheets.Add
        ' Activates every open Excel window in turn, leaving the last one in the collection
        ' active.
        For Each xlWin As Excel.Window In xlApp.Windows
            xlWin.Activate()
        Next

        ' ENCABEZADO
        Encabezado_SGCI_V2(xlHoja, "DISPOSICIÓN DE PRODUCTO", 2, "DISPOSICIÓN DE PRODUCTO", "VFF-SAN-REG-020", "04/01/2020", "29/12/2025", "04", 1, 1, 117, 30)

        'Fecha
        xlHoja.Cells(Registro, 2) = "Fecha"
        ' Label cell B9 is shaded and bold, C9:D9 are merged to hold the date value, and the
        ' bordered, centred, wrapped block spans B9:D9.
        xlHoja.Cells(Registro, 2).Interior.Color = GrisI
        xlHoja.Range(xlHoja.Cells(Registro, 3), xlHoja.Cells(Registro, 4)).Merge()
        xlHoja.Range(xlHoja.Cells(Registro, 2), xlHoja.Cells(Registro, 4)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        xlHoja.Range(xlHoja.Cells(Registro, 2), xlHoja.Cells(Registro, 4)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja.Range(xlHoja.Cells(Registro, 2), xlHoja.Cells(Registro, 4)).WrapText = True
        xlHoja.Cells(Registro, 2).Font.Bold = True

        ' The date is written as a yyyy-MM-dd string, the same text passed as @Fecha to all four
        ' queries below.
        xlHoja.Cells(Registro, 3) = Format(DTPFecha.Value, "yyyy-MM-dd")

        'Departamento
        xlHoja.Cells(Registro, 6) = "Área"
        ' The Área label sits in F9, and its value goes into the merged G9:I9, taken from the
        ' department combo.
        xlHoja.Cells(Registro, 6).Interior.Color = GrisI
        xlHoja.Range(xlHoja.Cells(Registro, 7), xlHoja.Cells(Registro, 9)).Merge()
        xlHoja.Range(xlHoja.Cells(Registro, 6), xlHoja.Cells(Registro, 9)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        xlHoja.Range(xlHoja.Cells(Registro, 6), xlHoja.Cells(Registro, 9)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja.Range(xlHoja.Cells(Registro, 6), xlHoja.Cells(Registro, 9)).WrapText = True
        xlHoja.Cells(Registro, 6).Font.Bold = True

        xlHoja.Cells(Registro, 7) = CmbDepartamento.Text

        'Folio
        xlHoja.Cells(Registro, 11) = "Folio"
        ' Folio gets a shaded label in K9 next to an empty merged L9:M9 cell.
        xlHoja.Cells(Registro, 11).Interior.Color = GrisI
        xlHoja.Range(xlHoja.Cells(Registro, 12), xlHoja.Cells(Registro, 13)).Merge()
        xlHoja.Range(xlHoja.Cells(Registro, 11), xlHoja.Cells(Registro, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        xlHoja.Range(xlHoja.Cells(Registro, 11), xlHoja.Cells(Registro, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja.Range(xlHoja.Cells(Registro, 11), xlHoja.Cells(Registro, 13)).WrapText = True
        xlHoja.Cells(Registro, 11).Font.Bold = True

        'ENCABEZADOS DE TABLA
        Registro = 11

        ' Columns B–E each merge rows 11–12 into one tall header. Disposición and the sanitation
        ' heading instead span two columns in row 11, with their sub-headings in row 12.
        xlHoja.Cells(Registro, 2) = "Producto"
        xlHoja.Range(xlHoja.Cells(Registro, 2), xlHoja.Cells(Registro + 1, 2)).Merge()

        xlHoja.Cells(Registro, 3) = "Lote"
        xlHoja.Range(xlHoja.Cells(Registro, 3), xlHoja.Cells(Registro + 1, 3)).Merge()

        xlHoja.Cells(Registro, 4) = "Cantidad"
        xlHoja.Range(xlHoja.Cells(Registro, 4), xlHoja.Cells(Registro + 1, 4)).Merge()

        xlHoja.Cells(Registro, 5) = "Base Registro"
        xlHoja.Range(xlHoja.Cells(Registro, 5), xlHoja.Cells(Registro + 1, 5)).Merge()

        xlHoja.Cells(Registro, 6) = "Disposición"
        xlHoja.Range(xlHoja.Cells(Registro, 6), xlHoja.Cells(Registro, 7)).Merge()

        ' Column F is Reproceso and G is Desecho; the check mark of each data row is written in G.
        xlHoja.Cells(Registro + 1, 6) = "Reproceso"
        xlHoja.Cells(Registro + 1, 7) = "Desecho"

        xlHoja.Cells(Registro, 8) = "Descripción"
        ' Descripción spans H11:K12, and each data row merges H:K the same way so its text lines
        ' up under the heading.
        xlHoja.Range(xlHoja.Cells(Registro, 8), xlHoja.Cells(Registro + 1, 11)).Merge()

        xlHoja.Cells(Registro, 12) = "Uso exclusivo de sanidad"
        xlHoja.Range(xlHoja.Cells(Registro, 12), xlHoja.Cells(Registro, 13)).Merge()

        xlHoja.Cells(Registro + 1, 12) = "Recibe"
        xlHoja.Cells(Registro + 1, 13) = "Fecha de salida"
        ' Borders, fill, alignment, wrapping and bold are applied to the whole B11:M12 block at
        ' once after every header text is placed.
        xlHoja.Range(xlHoja.Cells(Registro, 2), xlHoja.Cells(Registro + 1, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja.Range(xlHoja.Cells(Registro, 2), xlHoja.Cells(Registro + 1, 13)).Interior.Color = GrisI
        xlHoja.Range(xlHoja.Cells(Registro, 2), xlHoja.Cells(Registro + 1, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        xlHoja.Range(xlHoja.Cells(Registro, 2), xlHoja.Cells(Registro + 1, 13)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
        xlHoja.Range(xlHoja.Cells(Registro, 2), xlHoja.Cells(Registro + 1, 13)).WrapText = True
        xlHoja.Range(xlHoja.Cells(Registro, 2), xlHoja.Cells(Registro + 1, 13)).Font.Bold = True

        ' Registro becomes 13, the first data row.
        Registro = Registro + 2

        ' The Try covers only the report body. Because xlApp was created before it, Finally can
        ' always restore the cursor and input. Any exception is shown as a message, and the partly
        ' built sheet stays open.
        Try
        Using SalidaSanidadDES As New SqlConnection
        Dim SalidaSanidadDES_Existe As Integer
        SalidaSanidadDES.ConnectionString = conection
        SalidaSanidadDES.Open()
        ' The COUNT(*) decides whether the header reader runs at all; with zero rows for the date,
        ' this table adds nothing and Registro is unchanged.
        Dim SalidaSanidadDES_Cero As New SqlCommand("SELECT COUNT(*) FROM SalidaPTDesecho where Fecha=@Fecha", SalidaSanidadDES)
        SalidaSanidadDES_Cero.Parameters.AddWithValue("@Fecha", Format(DTPFecha.Value, "yyyy-MM-dd"))
        SalidaSanidadDES_Existe = CInt(SalidaSanidadDES_Cero.ExecuteScalar).ToString
        If Not (SalidaSanidadDES_Existe = 0) Then
            Dim SalidaSanidadDES_Datos As New SqlCommand("SELECT * FROM SalidaPTDesecho where Fecha=@Fecha", SalidaSanidadDES)
            SalidaSanidadDES_Datos.Parameters.AddWithValue("@Fecha", Format(DTPFecha.Value, "yyyy-MM-dd"))
            ' Header rows come back in server order, and column 0 of each is used as the key for
            ' its detail rows.
            Dim SalidaSanidadDES_Reader As SqlDataReader = SalidaSanidadDES_Datos.ExecuteReader
            While SalidaSanidadDES_Reader.Read
                Id_SalidaPTDesecho = SalidaSanidadDES_Reader.Item(0)

                ' A second connection is opened because the header reader still occupies
                ' SalidaSanidadDES, and SqlClient will not run another command on a connection
                ' with an open reader unless multiple active result sets are enabled.
                Using Detalle_SalidaPTDesecho As New SqlConnection
                Detalle_SalidaPTDesecho.ConnectionString = conection
                Detalle_SalidaPTDesecho.Open()

                Dim Detalle_SalidaPTDesecho_Datos As New SqlCommand("SELECT * FROM Detalle_SalidaPTDesecho where Id_SalidaPTDesecho=@Id", Detalle_SalidaPTDesecho)
                Detalle_SalidaPTDesecho_Datos.Parameters.AddWithValue("@Id", Id_SalidaPTDesecho)
                Dim Detalle_SalidaPTDesecho_reader As SqlDataReader = Detalle_SalidaPTDesecho_Datos.ExecuteReader
                While Detalle_SalidaPTDesecho_reader.Read
                    ' Detail columns are read by position. Columns 2 and 6 build the product text,
                    ' 3 is a description, 4 the lot and 5 the quantity, so reordering the table's
                    ' columns shifts these values.
                    Descripcion = Detalle_SalidaPTDesecho_reader.Item(3)

                    ' When column 3 is "NA", the fixed text "BOLSA POUCH 16 X 26" takes its place.
                    ' Example: items 2, 3, 6 = A, NA, B give three lines A / BOLSA POUCH 16 X 26 /
                    ' B, and the cell then ends with " LB" after B.
                    If Not (Descripcion = "NA") Then
                        Producto = Detalle_SalidaPTDesecho_reader.Item(2) & vbCrLf & Descripcion & vbCrLf & Detalle_SalidaPTDesecho_reader.Item(6)
                    Else
                        Producto = Detalle_SalidaPTDesecho_reader.Item(2) & vbCrLf & "BOLSA POUCH 16 X 26" & vbCrLf & Detalle_SalidaPTDesecho_reader.Item(6)
                    End If

                    Lote = Detalle_SalidaPTDesecho_reader.Item(4)
                    Cantidad = Detalle_SalidaPTDesecho_reader.Item(5)
                    ' Base registro and the column H description come from the form, so every row
                    ' on the sheet carries the same two values. Descripcion is reused here and no
                    ' longer holds column 3.
                    BaseRegistro = TxtBaseRegistro.Text
                    Descripcion = CmbDescripcion.Text

                    xlHoja.Cells(Registro, 2) = Producto + " LB"
                    xlHoja.Cells(Registro, 3) = Lote
                    ' The quantity is written as text with " Pz" appended, so Excel stores a
                    ' string rather than a number.
                    xlHoja.Cells(Registro, 4) = Cantidad + " Pz"
                    xlHoja.Cells(Registro, 5) = BaseRegistro
                    ' Rows from this table get their check mark in column G (Desecho).
                    xlHoja.Cells(Registro, 7) = "✔"
                    xlHoja.Cells(Registro, 8) = Descripcion
                    xlHoja.Range(xlHoja.Cells(Registro, 8), xlHoja.Cells(Registro, 11)).Merge()
                    ' Each detail row advances Registro by one, so the next detail row, or the
                    ' next table, continues directly below.
                    Registro = Registro + 1
                End While
                End Using
            End While
        End If
        End Using

        ' Second pass, over SalidaPT headers and their Detalle_SalidaPT rows, using the same
        ' column positions and the same column G check mark, appended below the first pass's rows.
        Using SalidaSanidadVenta As New SqlConnection
        Dim SalidaSanidadVenta_Existe As Integer
        SalidaSanidadVenta.ConnectionString = conection
        SalidaSanidadVenta.Open()
        Dim SalidaSanidadVenta_Cero As New SqlCommand("SELECT COUNT(*) FROM SalidaPT where Fecha=@Fecha", SalidaSanidadVenta)
        SalidaSanidadVenta_Cero.Parameters.AddWithValue("@Fecha", Format(DTPFecha.Value, "yyyy-MM-dd"))
        SalidaSanidadVenta_Existe = CInt(SalidaSanidadVenta_Cero.ExecuteScalar).ToString
        If Not (SalidaSanidadVenta_Existe = 0) Then
            Dim SalidaSanidadVenta_Datos As New SqlCommand("SELECT * FROM SalidaPT where Fecha=@Fecha", SalidaSanidadVenta)
            SalidaSanidadVenta_Datos.Parameters.AddWithValue("@Fecha", Format(DTPFecha.Value, "yyyy-MM-dd"))
            Dim SalidaSanidadVenta_Reader As SqlDataReader = SalidaSanidadVenta_Datos.ExecuteReader
            While SalidaSanidadVenta_Reader.Read
                Id_SalidaPT = SalidaSanidadVenta_Reader.Item(0)

                Using Detalle_SalidaPTDesecho As New SqlConnection
                Detalle_SalidaPTDesecho.ConnectionString = conection
                Detalle_SalidaPTDesecho.Open()

                Dim Detalle_SalidaPTDesecho_Datos As New SqlCommand("SELECT * FROM Detalle_SalidaPT where Id_SalidaPT=@Id", Detalle_SalidaPTDesecho)
                Detalle_SalidaPTDesecho_Datos.Parameters.AddWithValue("@Id", Id_SalidaPT)
                Dim Detalle_SalidaPTDesecho_reader As SqlDataReader = Detalle_SalidaPTDesecho_Datos.ExecuteReader
                While Detalle_SalidaPTDesecho_reader.Read
                    Descripcion = Detalle_SalidaPTDesecho_reader.Item(3)

                    If Not (Descripcion = "NA") Then
                        Producto = Detalle_SalidaPTDesecho_reader.Item(2) & vbCrLf & Descripcion & vbCrLf & Detalle_SalidaPTDesecho_reader.Item(6)
                    Else
                        Producto = Detalle_SalidaPTDesecho_reader.Item(2) & vbCrLf & "BOLSA POUCH 16 X 26" & vbCrLf & Detalle_SalidaPTDesecho_reader.Item(6)
                    End If

                    Lote = Detalle_SalidaPTDesecho_reader.Item(4)
                    Cantidad = Detalle_SalidaPTDesecho_reader.Item(5)
                    BaseRegistro = TxtBaseRegistro.Text
                    Descripcion = CmbDescripcion.Text

                    xlHoja.Cells(Registro, 2) = Producto + " LB"
                    xlHoja.Cells(Registro, 3) = Lote
                    xlHoja.Cells(Registro, 4) = Cantidad + " Pz"
                    xlHoja.Cells(Registro, 5) = BaseRegistro
                    xlHoja.Cells(Registro, 7) = "✔"
                    xlHoja.Cells(Registro, 8) = Descripcion
                    xlHoja.Range(xlHoja.Cells(Registro, 8), xlHoja.Cells(Registro, 11)).Merge()
                    Registro = Registro + 1
                End While
                End Using
            End While
        End If
        End Using

        ' Third pass, over SalidaPTReproceso and its detail table; these rows also mark column G
        ' and follow the earlier passes' rows.
        Using SalidaSanidadREP As New SqlConnection
        Dim SalidaSanidadREP_Existe As Integer
        SalidaSanidadREP.ConnectionString = conection
        SalidaSanidadREP.Open()
        Dim SalidaSanidadREP_Cero As New SqlCommand("SELECT COUNT(*) FROM SalidaPTReproceso where Fecha=@Fecha", SalidaSanidadREP)
        SalidaSanidadREP_Cero.Parameters.AddWithValue("@Fecha", Format(DTPFecha.Value, "yyyy-MM-dd"))
        SalidaSanidadREP_Existe = CInt(SalidaSanidadREP_Cero.ExecuteScalar).ToString
        If Not (SalidaSanidadREP_Existe = 0) Then
            Dim SalidaSanidadREP_Datos As New SqlCommand("SELECT * FROM SalidaPTReproceso where Fecha=@Fecha", SalidaSanidadREP)
            SalidaSanidadREP_Datos.Parameters.AddWithValue("@Fecha", Format(DTPFecha.Value, "yyyy-MM-dd"))
            Dim SalidaSanidadREP_Reader As SqlDataReader = SalidaSanidadREP_Datos.ExecuteReader
            While SalidaSanidadREP_Reader.Read
                Id_SalidaPTReproceso = SalidaSanidadREP_Reader.Item(0)

                Using Detalle_SalidaPTReproceso As New SqlConnection
                Detalle_SalidaPTReproceso.ConnectionString = conection
                Detalle_SalidaPTReproceso.Open()

                Dim Detalle_SalidaPTReproceso_Datos As New SqlCommand("SELECT * FROM Detalle_SalidaPTReproceso where Id_SalidaPTReproceso=@Id", Detalle_SalidaPTReproceso)
                Detalle_SalidaPTReproceso_Datos.Parameters.AddWithValue("@Id", Id_SalidaPTReproceso)
                Dim Detalle_SalidaPTReproceso_reader As SqlDataReader = Detalle_SalidaPTReproceso_Datos.ExecuteReader
                While Detalle_SalidaPTReproceso_reader.Read
                    Descripcion = Detalle_SalidaPTReproceso_reader.Item(3)

                    If Not (Descripcion = "NA") Then
                        Producto = Detalle_SalidaPTReproceso_reader.Item(2) & vbCrLf & Descripcion & vbCrLf & Detalle_SalidaPTReproceso_reader.Item(6)
                    Else
                        Producto = Detalle_SalidaPTReproceso_reader.Item(2) & vbCrLf & "BOLSA POUCH 16 X 26" & vbCrLf & Detalle_SalidaPTReproceso_reader.Item(6)
                    End If


                    Lote = Detalle_SalidaPTReproceso_reader.Item(4)
                    Cantidad = Detalle_SalidaPTReproceso_reader.Item(5)
                    BaseRegistro = TxtBaseRegistro.Text
                    Descripcion = CmbDescripcion.Text

                    xlHoja.Cells(Registro, 2) = Producto + " LB"
                    xlHoja.Cells(Registro, 3) = Lote
                    xlHoja.Cells(Registro, 4) = Cantidad + " Pz"
                    xlHoja.Cells(Registro, 5) = BaseRegistro
                    xlHoja.Cells(Registro, 7) = "✔"
                    xlHoja.Cells(Registro, 8) = Descripcion
                    xlHoja.Range(xlHoja.Cells(Registro, 8), xlHoja.Cells(Registro, 11)).Merge()
                    Registro = Registro + 1
                End While
                End Using
            End While
        End If
        End Using

        ' Fourth pass, over SalidaPTPulpa and Detalle_SalidaPTPulpa, so the sheet order is desecho
        ' rows, SalidaPT rows, reproceso rows, then pulpa rows.
        Using SalidaSanidadPULPA As New SqlConnection
        Dim SalidaSanidadPULPA_Existe As Integer
        SalidaSanidadPULPA.ConnectionString = conection
        SalidaSanidadPULPA.Open()
        Dim SalidaSanidadPULPA_Cero As New SqlCommand("SELECT COUNT(*) FROM SalidaPTPulpa where Fecha=@Fecha", SalidaSanidadPULPA)
        SalidaSanidadPULPA_Cero.Parameters.AddWithValue("@Fecha", Format(DTPFecha.Value, "yyyy-MM-dd"))
        SalidaSanidadPULPA_Existe = CInt(SalidaSanidadPULPA_Cero.ExecuteScalar).ToString
        If Not (SalidaSanidadPULPA_Existe = 0) Then
            Dim SalidaSanidadPULPA_Datos As New SqlCommand("SELECT * FROM SalidaPTPulpa where Fecha=@Fecha", SalidaSanidadPULPA)
            SalidaSanidadPULPA_Datos.Parameters.AddWithValue("@Fecha", Format(DTPFecha.Value, "yyyy-MM-dd"))
            Dim SalidaSanidadPULPA_Reader As SqlDataReader = SalidaSanidadPULPA_Datos.ExecuteReader
            While SalidaSanidadPULPA_Reader.Read
                Id_SalidaPTPulpa = SalidaSanidadPULPA_Reader.Item(0)

                Using Detalle_SalidaPULPA As New SqlConnection
                Detalle_SalidaPULPA.ConnectionString = conection
                Detalle_SalidaPULPA.Open()

                Dim Detalle_SalidaPULPA_Datos As New SqlCommand("SELECT * FROM Detalle_SalidaPTPulpa where Id_SalidaPTPulpa=@Id", Detalle_SalidaPULPA)
                Detalle_SalidaPULPA_Datos.Parameters.AddWithValue("@Id", Id_SalidaPTPulpa)
                Dim Detalle_SalidaPULPA_reader As SqlDataReader = Detalle_SalidaPULPA_Datos.ExecuteReader
                While Detalle_SalidaPULPA_reader.Read
                    Descripcion = Detalle_SalidaPULPA_reader.Item(3)

                    If Not (Descripcion = "NA") Then
                        Producto = Detalle_SalidaPULPA_reader.Item(2) & vbCrLf & Descripcion & vbCrLf & Detalle_SalidaPULPA_reader.Item(6)
                    Else
                        Producto = Detalle_SalidaPULPA_reader.Item(2) & vbCrLf & "BOLSA POUCH 16 X 26" & vbCrLf & Detalle_SalidaPULPA_reader.Item(6)
                    End If

                    Lote = Detalle_SalidaPULPA_reader.Item(4)
                    Cantidad = Detalle_SalidaPULPA_reader.Item(5)
                    BaseRegistro = TxtBaseRegistro.Text
                    Descripcion = CmbDescripcion.Text

                    xlHoja.Cells(Registro, 2) = Producto + " LB"
                    xlHoja.Cells(Registro, 3) = Lote
                    xlHoja.Cells(Registro, 4) = Cantidad + " Pz"
                    xlHoja.Cells(Registro, 5) = BaseRegistro
                    xlHoja.Cells(Registro, 7) = "✔"
                    xlHoja.Cells(Registro, 8) = Descripcion
                    xlHoja.Range(xlHoja.Cells(Registro, 8), xlHoja.Cells(Registro, 11)).Merge()
                    Registro = Registro + 1
                End While
                End Using
            End While
        End If
        End Using

        ' Registro is one past the last written row, so step back to make the ranges below end on
        ' the last data row. With no rows for the date it stays at 13, so the ranges cover one
        ' blank data row and never reach the header.
        Registro = Math.Max(Registro - 1, 13)

        ' Example: with three detail rows written at 13–15, Registro is 15 here and these ranges
        ' cover B13:M15.
        xlHoja.Range(xlHoja.Cells(13, 2), xlHoja.Cells(Registro, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        ' Column F is merged down the whole data block and given an upward diagonal border, so the
        ' Reproceso column is one crossed cell beside all rows.
        xlHoja.Range(xlHoja.Cells(13, 6), xlHoja.Cells(Registro, 6)).Merge()
        xlHoja.Range(xlHoja.Cells(13, 6), xlHoja.Cells(Registro, 6)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
        ' Columns L and M are each merged down the data block, giving one Recibe cell and one
        ' Fecha de salida cell for the whole list.
        xlHoja.Range(xlHoja.Cells(13, 12), xlHoja.Cells(Registro, 12)).Merge()
        xlHoja.Range(xlHoja.Cells(13, 13), xlHoja.Cells(Registro, 13)).Merge()

        xlHoja.Range(xlHoja.Cells(13, 2), xlHoja.Cells(Registro, 13)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
        xlHoja.Range(xlHoja.Cells(13, 2), xlHoja.Cells(Registro, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        ' Every data row is set to 45 points so the three-line product text has room; EntireRow
        ' applies the height across the sheet's full width.
        xlHoja.Range(xlHoja.Cells(13, 2), xlHoja.Cells(Registro, 13)).EntireRow.RowHeight = 45

        'OBSERVACIONES
        Registro = Registro + 2

        ' Observations start two rows below the data. With data ending at row 15, the title is row
        ' 17 and the merged text box spans rows 18–21 across B:M.
        xlHoja.Cells(Registro, 2) = "Observaciones:"
        xlHoja.Range(xlHoja.Cells(Registro, 2), xlHoja.Cells(Registro, 13)).Interior.Color = GrisI
        xlHoja.Range(xlHoja.Cells(Registro, 2), xlHoja.Cells(Registro, 13)).Merge()
        xlHoja.Range(xlHoja.Cells(Registro, 2), xlHoja.Cells(Registro + 1, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        xlHoja.Range(xlHoja.Cells(Registro, 2), xlHoja.Cells(Registro + 1, 13)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
        ' Borders and wrapping cover the title plus the four comment rows, Registro through
        ' Registro + 4.
        xlHoja.Range(xlHoja.Cells(Registro, 2), xlHoja.Cells(Registro + 4, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja.Range(xlHoja.Cells(Registro, 2), xlHoja.Cells(Registro + 4, 13)).WrapText = True
        xlHoja.Range(xlHoja.Cells(Registro, 2), xlHoja.Cells(Registro, 13)).Font.Bold = True

        'Comentarios:  
        xlHoja.Range(xlHoja.Cells(Registro + 1, 2), xlHoja.Cells(Registro + 4, 13)).Merge()
        xlHoja.Range(xlHoja.Cells(Registro + 1, 2), xlHoja.Cells(Registro + 4, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous

        ' The observation text goes into the top-left cell of the merged box, the cell where a
        ' merged range keeps its value.
        xlHoja.Cells(Registro + 1, 2) = CmbObservaciones.Text

        ' Signature titles sit eight rows below the observations title (row 25 when that title was
        ' row 17), leaving the comment box and blank rows for signing.
        Registro = Registro + 8

        xlHoja.Cells(Registro, 3) = "Autorizó"
        xlHoja.Range(xlHoja.Cells(Registro, 3), xlHoja.Cells(Registro, 4)).Merge()
        xlHoja.Cells(Registro, 7) = "Enterado/Entrega"
        xlHoja.Range(xlHoja.Cells(Registro, 7), xlHoja.Cells(Registro, 8)).Merge()
        xlHoja.Cells(Registro, 11) = "Desechó"
        xlHoja.Range(xlHoja.Cells(Registro, 11), xlHoja.Cells(Registro, 12)).Merge()
        xlHoja.Range(xlHoja.Cells(Registro, 2), xlHoja.Cells(Registro, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

        ' Three rows lower (row 28 in the example), the role names get a top border over their
        ' merged pairs, which draws the signature lines above them.
        Registro = Registro + 3

        xlHoja.Cells(Registro, 3) = "Control de Calidad"
        xlHoja.Range(xlHoja.Cells(Registro, 3), xlHoja.Cells(Registro, 4)).Merge()
        xlHoja.Range(xlHoja.Cells(Registro, 3), xlHoja.Cells(Registro, 4)).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        ' The middle signature names the area chosen in the department combo.
        xlHoja.Cells(Registro, 7) = "Área: " + CmbDepartamento.Text
        xlHoja.Range(xlHoja.Cells(Registro, 7), xlHoja.Cells(Registro, 8)).Merge()
        xlHoja.Range(xlHoja.Cells(Registro, 7), xlHoja.Cells(Registro, 8)).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja.Cells(Registro, 11) = "Sanidad"
        xlHoja.Range(xlHoja.Cells(Registro, 11), xlHoja.Cells(Registro, 12)).Merge()
        xlHoja.Range(xlHoja.Cells(Registro, 11), xlHoja.Cells(Registro, 12)).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous

        xlHoja.Range(xlHoja.Cells(Registro, 2), xlHoja.Cells(Registro, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

        ' Column B is widened for the multi-line product text, and L:M for the sanitation columns.
        xlHoja.Range("B:B").ColumnWidth = 35
        xlHoja.Range("L:M").ColumnWidth = 14

        xlHoja.PageSetup.Orientation = Excel.XlPageOrientation.xlPortrait
        ' Margins are given in centimetres and converted to points, the unit PageSetup uses.
        xlHoja.PageSetup.LeftMargin = xlApp.CentimetersToPoints(0.64)
        xlHoja.PageSetup.RightMargin = xlApp.CentimetersToPoints(1.4)
        xlHoja.PageSetup.BottomMargin = xlApp.CentimetersToPoints(1.5)
        ' Zoom must be False for the FitToPages settings to apply. One page wide with
        ' FitToPagesTall = False lets a long list run onto as many pages as it needs.
        xlHoja.PageSetup.Zoom = False
        xlHoja.PageSetup.FitToPagesTall = False
        xlHoja.PageSetup.FitToPagesWide = 1

        ' Input is re-enabled before the keystrokes so Excel accepts the Ctrl+P that opens its
        ' print dialog; a Num Lock keystroke is sent right after it.
        xlApp.Cursor = Excel.XlMousePointer.xlDefault
        xlApp.Interactive = True
        xlApp.SendKeys("^p")
        xlApp.SendKeys("{NUMLOCK}")
        Catch ex As Exception
            ' Any database or Excel error stops the build at that point and shows only the
            ' exception message.
            MessageBox.Show(ex.Message)
        Finally
            ' Runs on success and on failure alike, so Excel is not left with the wait cursor and
            ' blocked input.
            xlApp.Cursor = Excel.XlMousePointer.xlDefault
            xlApp.Interactive = True
        End Try

    End Sub

    ''' <summary>
    ''' Closing raises FormClosed, which resets the inputs.
    ''' </summary>
    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    Private Sub BtnLimpiar_Click(sender As Object, e As EventArgs) Handles BtnLimpiar.Click
        Limpiar()
    End Sub

    ''' <summary>
    ''' Resets the inputs the report reads: today's date, the base registro text "406", the first
    ''' department, and no description or observation chosen.
    ''' </summary>
    Private Sub Limpiar()
        DTPFecha.Value = Today
        TxtBaseRegistro.Text = "406"
        CmbDepartamento.SelectedIndex = 0
        ' Index -1 leaves the description and observation combos with no item chosen, so those
        ' sheet cells take whatever the user types or picks next.
        CmbDescripcion.SelectedIndex = -1
        CmbObservaciones.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Clears the inputs whenever the form closes, whether through Cancel or the window's close
    ''' box.
    ''' </summary>
    Private Sub FrmDisposicionProducto_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Limpiar()
    End Sub
End Class
