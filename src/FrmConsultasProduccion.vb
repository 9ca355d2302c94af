' Queries production records from DesechoProduccion, MermaProduccion or TraspasosImD over a date
' range, optionally limited to one product, and shows them in Datos_Grid. The user can delete a
' selected record, which first adds its pounds back to the matching Existencias stock row, or
' export the grid to a new Excel sheet. The shared value referencia, set outside this form, picks
' the table for every query and delete, and it only has an effect when it holds one of the three
' literals tested here. Load and Enter in the end-date mask both lead to the same three query
' methods. Each query method rebuilds the grid through formato_desecho, and the delete and export
' code read cells by position in that seven-column layout.
Imports System.Data.SqlClient
Public Class FrmConsultasProduccion

    ''' <summary>
    ''' Reads the DesechoProduccion rows whose Fecha_Salida lies between the two mask dates, both
    ''' ends included by BETWEEN, and adds each one to the grid. With RBtnProducto checked it also
    ''' requires Producto to equal TxtProducto exactly.
    ''' </summary>
    Sub consulta_desecho()
        Dim f_Inicio As Date
        Dim f_Fin As Date
        ' The mask text must be a complete date; the Enter handler reports one that is not. The
        ' text is read in the current culture, and Load fills it in dd/MM/yyyy form.
        f_Inicio = MaskFInicio.Text
        f_Fin = MaskFfin.Text
        Dim Kgtotal As New Decimal(0)
        Dim nnn As Integer = 0 'PARA QUE NO ME DE EL ERROR CUNADO NO SE PUEDE CONVERTIR
        Dim m As String = ""
        Dim anterior As String = ""
        Dim libras As Decimal = 0

        ' Rebuilding the columns also empties the grid, because an unbound DataGridView cannot
        ' keep rows without columns. Each query therefore replaces the previous results rather
        ' than appending to them.
        formato_desecho()
        If RBtnProducto.Checked = True Then
            'CUANDO BUSQUEDA POR PRODUCTO
            Using Con70 As New SqlConnection
            Con70.ConnectionString = conection
            Con70.Open()
            Dim Cmd70 As New SqlCommand("SELECT * FROM DesechoProduccion where Fecha_Salida between @inicio and @fin and Producto = @producto", Con70)
            ' The dates are sent as yyyy/MM/dd text rather than as Date values, so SQL Server
            ' converts them when it compares them with Fecha_Salida.
            Cmd70.Parameters.AddWithValue("@inicio", Format(f_Inicio, "yyyy/MM/dd"))
            Cmd70.Parameters.AddWithValue("@fin", Format(f_Fin, "yyyy/MM/dd"))
            Cmd70.Parameters.AddWithValue("@producto", TxtProducto.Text)
            Dim Lee70 As SqlDataReader = Cmd70.ExecuteReader()
            While Lee70.Read
                ' Reader column 2 is skipped. Reader columns 0, 1 and 3 to 7 fill grid columns ID,
                ' FECHA, PRODUCTO, LOTE, SACO, LIBRAS and ID EXISTENCIA in that order, and the
                ' date is turned into dd-MM-yyyy text.
                Datos_Grid.Rows.Add(Lee70(0), Format(Lee70.Item(1), "dd-MM-yyyy"), Lee70(3), Lee70(4), Lee70(5), Lee70(6), Lee70(7)) ' enero 2023
            End While
            Con70.Close()
            End Using
        Else
            Using Con69 As New SqlConnection
            Con69.ConnectionString = conection
            Con69.Open()
            ' Without the product filter, every row in the date range is returned.
            Dim Cmd69 As New SqlCommand("SELECT * FROM DesechoProduccion where Fecha_Salida between @inicio and @fin", Con69)
            Cmd69.Parameters.AddWithValue("@inicio", Format(f_Inicio, "yyyy/MM/dd"))
            Cmd69.Parameters.AddWithValue("@fin", Format(f_Fin, "yyyy/MM/dd"))
            Dim Lee69 As SqlDataReader = Cmd69.ExecuteReader()
            While Lee69.Read
                Datos_Grid.Rows.Add(Lee69(0), Format(Lee69.Item(1), "dd-MM-yyyy"), Lee69(3), Lee69(4), Lee69(5), Lee69(6), Lee69(7)) ' enero 2023
            End While
            Con69.Close()
            End Using
        End If
        ' AllCells sizes each column to its widest cell, header included, once the rows are in,
        ' and this takes precedence over the 90-wide columns set in formato_desecho.
        Datos_Grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
    End Sub
    ''' <summary>
    ''' Same flow as consulta_desecho but against MermaProduccion. It fills the same grid layout, so
    ''' this table's column order has to match for the delete and export code to read the right
    ''' cells.
    ''' </summary>
    Sub consulta_merma()
        Dim f_Inicio As Date
        Dim f_Fin As Date
        f_Inicio = MaskFInicio.Text
        f_Fin = MaskFfin.Text
        Dim Kgtotal As New Decimal(0)
        Dim nnn As Integer = 0 'PARA QUE NO ME DE EL ERROR CUNADO NO SE PUEDE CONVERTIR
        Dim m As String = ""
        Dim anterior As String = ""
        Dim libras As Decimal = 0

        formato_desecho()
        If RBtnProducto.Checked = True Then
            'CUANDO BUSQUEDA POR PRODUCTO
            Using Con70 As New SqlConnection
            Con70.ConnectionString = conection
            Con70.Open()
            Dim Cmd70 As New SqlCommand("SELECT * FROM MermaProduccion where Fecha_Salida between @inicio and @fin and Producto = @producto", Con70)
            Cmd70.Parameters.AddWithValue("@inicio", Format(f_Inicio, "yyyy/MM/dd"))
            Cmd70.Parameters.AddWithValue("@fin", Format(f_Fin, "yyyy/MM/dd"))
            Cmd70.Parameters.AddWithValue("@producto", TxtProducto.Text)
            Dim Lee70 As SqlDataReader = Cmd70.ExecuteReader()
            While Lee70.Read
                Datos_Grid.Rows.Add(Lee70(0), Format(Lee70.Item(1), "dd-MM-yyyy"), Lee70(3), Lee70(4), Lee70(5), Lee70(6), Lee70(7)) ' enero 2023
            End While
            Con70.Close()
            End Using
        Else
            Using Con69 As New SqlConnection
            Con69.ConnectionString = conection
            Con69.Open()
            Dim Cmd69 As New SqlCommand("SELECT * FROM MermaProduccion where Fecha_Salida between @inicio and @fin", Con69)
            Cmd69.Parameters.AddWithValue("@inicio", Format(f_Inicio, "yyyy/MM/dd"))
            Cmd69.Parameters.AddWithValue("@fin", Format(f_Fin, "yyyy/MM/dd"))
            Dim Lee69 As SqlDataReader = Cmd69.ExecuteReader()
            While Lee69.Read
                Datos_Grid.Rows.Add(Lee69(0), Format(Lee69.Item(1), "dd-MM-yyyy"), Lee69(3), Lee69(4), Lee69(5), Lee69(6), Lee69(7)) ' enero 2023
            End While
            Con69.Close()
            End Using
        End If
        Datos_Grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
    End Sub


    ''' <summary>
    ''' Same flow against TraspasosImD, which Load and the Enter handler choose when referencia is
    ''' TraspasosImD.
    ''' </summary>
    Sub consulta_rendimiento()
        Dim f_Inicio As Date
        Dim f_Fin As Date
        f_Inicio = MaskFInicio.Text
        f_Fin = MaskFfin.Text
        Dim Kgtotal As New Decimal(0)
        Dim nnn As Integer = 0 'PARA QUE NO ME DE EL ERROR CUNADO NO SE PUEDE CONVERTIR
        Dim m As String = ""
        Dim anterior As String = ""
        Dim libras As Decimal = 0

        formato_desecho()
        If RBtnProducto.Checked = True Then
            'CUANDO BUSQUEDA POR PRODUCTO
            Using Con70 As New SqlConnection
            Con70.ConnectionString = conection
            Con70.Open()
            Dim Cmd70 As New SqlCommand("SELECT * FROM TraspasosImD where Fecha_Salida between @inicio and @fin and Producto = @producto", Con70)
            Cmd70.Parameters.AddWithValue("@inicio", Format(f_Inicio, "yyyy/MM/dd"))
            Cmd70.Parameters.AddWithValue("@fin", Format(f_Fin, "yyyy/MM/dd"))
            Cmd70.Parameters.AddWithValue("@producto", TxtProducto.Text)
            Dim Lee70 As SqlDataReader = Cmd70.ExecuteReader()
            While Lee70.Read
                Datos_Grid.Rows.Add(Lee70(0), Format(Lee70.Item(1), "dd-MM-yyyy"), Lee70(3), Lee70(4), Lee70(5), Lee70(6), Lee70(7)) ' enero 2023
            End While
            Con70.Close()
            End Using
        Else
            Using Con69 As New SqlConnection
            Con69.ConnectionString = conection
            Con69.Open()
            Dim Cmd69 As New SqlCommand("SELECT * FROM TraspasosImD where Fecha_Salida between @inicio and @fin", Con69)
            Cmd69.Parameters.AddWithValue("@inicio", Format(f_Inicio, "yyyy/MM/dd"))
            Cmd69.Parameters.AddWithValue("@fin", Format(f_Fin, "yyyy/MM/dd"))
            Dim Lee69 As SqlDataReader = Cmd69.ExecuteReader()
            While Lee69.Read
                Datos_Grid.Rows.Add(Lee69(0), Format(Lee69.Item(1), "dd-MM-yyyy"), Lee69(3), Lee69(4), Lee69(5), Lee69(6), Lee69(7)) ' enero 2023
            End While
            Con69.Close()
            End Using
        End If
        Datos_Grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
    End Sub

    ''' <summary>
    ''' Builds the seven-column layout that every query fills. The positions 0 to 6 set here are the
    ''' ones BtnQuitarFormula_Click and the Excel export read, so reordering these columns breaks
    ''' both. ID and ID EXISTENCIA are hidden but still carry the keys used by the delete.
    ''' </summary>
    Private Sub formato_desecho()
        With Datos_Grid
            .Columns.Clear()
            .Columns.Add("ID", "ID")
            .Columns.Add("PRODUCTO", "FECHA")
            .Columns.Add("PRODUCTO", "PRODUCTO")
            .Columns.Add("PORCENTAJE", "LOTE ")
            .Columns.Add("KG", "SACO")
            .Columns.Add("KG", "LIBRAS")
            .Columns.Add("KIDG", "ID EXISTENCIA")
            .Columns(0).Visible = False
            .Columns(1).Width = 90
            .Columns(2).Width = 90
            .Columns(3).Width = 90
            .Columns(4).Width = 90
            .Columns(6).Visible = False
        End With
    End Sub

    ''' <summary>
    ''' Starts both masks at today, so the first query covers a single day. It then runs the query
    ''' that matches referencia; any other value runs no query and leaves the grid as designed.
    ''' </summary>
    Private Sub FrmConsultasProduccion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Fecha_Actual As Date
        Fecha_Actual = Date.Today()
        MaskFInicio.Text = Format(Fecha_Actual, "dd/MM/yyyy")

        Dim fecha_Final As Date
        fecha_Final = Date.Today()
        MaskFfin.Text = Format(fecha_Final, "dd/MM/yyyy")

        If referencia = "DESECHOPRODUCCION" Then
            consulta_desecho()
        ElseIf referencia = "MERMAPRODUCCION" Then
            consulta_merma()

        ElseIf referencia = "TraspasosImD" Then
            consulta_rendimiento()
        End If

        RBtnTodos.Checked = True
    End Sub

    Private Sub Datos_Reproceso_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Grid.CellContentClick

    End Sub

    Private Sub Datos_Grid_KeyDown(sender As Object, e As KeyEventArgs) Handles Datos_Grid.KeyDown

    End Sub

    ''' <summary>
    ''' Only Enter acts here; other keys pass through. After the date check it dispatches on
    ''' referencia the same way Load does, reading the product filter and TxtProducto as they stand
    ''' at the key press.
    ''' </summary>
    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Not IsDate(MaskFInicio.Text) OrElse Not IsDate(MaskFfin.Text) Then
                MsgBox("Fecha no válida")
                Exit Sub
            End If
            If referencia = "DESECHOPRODUCCION" Then
                consulta_desecho()
            ElseIf referencia = "MERMAPRODUCCION" Then
                consulta_merma()
            ElseIf referencia = "TraspasosImD" Then
                consulta_rendimiento()
            End If
        End If
    End Sub

    Private Sub MaskFfin_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles MaskFfin.MaskInputRejected

    End Sub

    ''' <summary>
    ''' After confirmation, deletes the selected record and returns its pounds to stock. It reads
    ''' the row's keys from the grid, adds the LIBRAS value to the Existencias row named by the
    ''' hidden ID EXISTENCIA column and recomputes kilograms. It then deletes the record from the
    ''' table chosen by referencia and finally removes the grid row.
    ''' </summary>
    Private Sub BtnQuitarFormula_Click(sender As Object, e As EventArgs) Handles BtnQuitarFormula.Click
        Dim no_Existente As String = ""

        If MsgBox("¡Deseas quitar este registro?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            Dim ID As Integer = 0

            Dim existencia As New Decimal(0)

            Dim id_Existencia As Integer = 0

            Dim porcentaje_reproceso As New Decimal(0)


            'partidas
            Dim producto As String
            Dim Sub_Producto As String = ""
            ' With no rows there is no selection to read, so nothing happens after the
            ' confirmation.
            If Datos_Grid.RowCount > 0 Then
                ' Cells are read by position: 0 is the hidden record ID, 5 the pounds and 6 the
                ' hidden stock ID. Each Object value is converted to the variable's type when it
                ' is assigned.
                ID = Datos_Grid.Item(0, Datos_Grid.CurrentRow.Index).Value 'ID de la partida
                producto = Datos_Grid.Item(2, Datos_Grid.CurrentRow.Index).Value ' PRODUCTO
                porcentaje_reproceso = Datos_Grid.Item(5, Datos_Grid.CurrentRow.Index).Value
                Sub_Producto = Datos_Grid.Item(3, Datos_Grid.CurrentRow.Index).Value
                no_Existente = Datos_Grid.Item(4, Datos_Grid.CurrentRow.Index).Value
                id_Existencia = Datos_Grid.Item(6, Datos_Grid.CurrentRow.Index).Value

                Using con66 As New SqlConnection
                con66.ConnectionString = conection
                con66.Open()
                ' Looks the product up by its exact name and keeps the first column of the last
                ' matching row in the shared IProducto. With no match, IProducto keeps whatever
                ' value it had before.
                Dim cmd66 As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto", con66)
                cmd66.Parameters.AddWithValue("@producto", producto)
                Dim dt66 As SqlDataReader = cmd66.ExecuteReader
                While dt66.Read
                    IProducto = dt66(0)
                End While
                con66.Close()
                End Using

                Using con100 As New SqlConnection
                con100.ConnectionString = conection
                con100.Open()
                ' Column 3 of the Existencias row is taken as the current stock. If no row
                ' matches, existencia stays 0 and the update below changes no row.
                Dim cmd100 As New SqlCommand("SELECT * FROM Existencias where Id_Existencia = @id", con100)
                cmd100.Parameters.AddWithValue("@id", id_Existencia)
                Dim dt100 As SqlDataReader = cmd100.ExecuteReader
                While dt100.Read
                    existencia = dt100(3)
                End While
                con100.Close()
                End Using

                ' The deleted record's pounds go back into stock. Example: a stock of 120.5 plus a
                ' record of 30 gives 150.5.
                existencia = existencia + porcentaje_reproceso
                Dim kilos As New Decimal(0)
                ' Continuing the example, 150.5 * 0.4536 = 68.2668, which #.00 rounds to the text
                ' 68.27 before it is converted back to Decimal. Values under 1 format without a
                ' leading zero, such as .45.
                kilos = Format(existencia * 0.4536, "#.00")

                'AQUI ES  CUANDO QUITO TOTAL O UN PARCIAL.
                Using con101 As New SqlConnection
                con101.ConnectionString = conection
                con101.Open()
                ' Stock is restored before the record is deleted, each step on its own connection.
                ' Existencia and existenciaKGS are written in the same statement, so both reflect
                ' the new total.
                Dim cmd101 As New SqlCommand("UPDATE Existencias SET Existencia = @existencia, existenciaKGS = @kilos where Id_Existencia = @id", con101)
                cmd101.Parameters.AddWithValue("@existencia", existencia)
                cmd101.Parameters.AddWithValue("@kilos", kilos)
                cmd101.Parameters.AddWithValue("@id", id_Existencia)
                cmd101.ExecuteNonQuery()
                con101.Close()
                End Using

                ' All three tables are matched on a column named Id_DesechoProduccion, using the
                ' ID taken from hidden grid column 0.
                If referencia = "DESECHOPRODUCCION" Then
                    ' AQUI ESTOY QUITANDO PRODUCTO
                    Using con82 As New SqlConnection
                    con82.ConnectionString = conection
                    con82.Open()
                    Dim cmd82 As New SqlCommand("DELETE FROM DesechoProduccion where Id_DesechoProduccion = @id", con82)
                    cmd82.Parameters.AddWithValue("@id", ID)
                    cmd82.ExecuteNonQuery()
                    con82.Close()
                    End Using
                ElseIf referencia = "MERMAPRODUCCION" Then

                    'AQUI ESTOY QUITANDO PRODUCTO
                    Using con107 As New SqlConnection
                    con107.ConnectionString = conection
                    con107.Open()
                    Dim cmd107 As New SqlCommand("DELETE FROM MermaProduccion where Id_DesechoProduccion = @id", con107)
                    cmd107.Parameters.AddWithValue("@id", ID)
                    cmd107.ExecuteNonQuery()
                    con107.Close()
                    End Using

                ElseIf referencia = "TraspasosImD" Then

                    ' AQUI ESTOY QUITANDO
                    Using con108 As New SqlConnection
                    con108.ConnectionString = conection
                    con108.Open()
                    Dim cmd108 As New SqlCommand("DELETE FROM TraspasosImD where Id_DesechoProduccion = @id", con108)
                    cmd108.Parameters.AddWithValue("@id", ID)
                    cmd108.ExecuteNonQuery()
                    con108.Close()
                    End Using
                End If
                ' Removes only this grid row; the grid is not queried again, so the other rows
                ' stay as they were loaded.
                Datos_Grid.Rows.Remove(Datos_Grid.CurrentRow)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Switching to all products clears and locks the product box. The query methods decide on the
    ''' filter from RBtnProducto, not from this text.
    ''' </summary>
    Private Sub RBtnTodos_CheckedChanged(sender As Object, e As EventArgs) Handles RBtnTodos.CheckedChanged
        TxtProducto.Enabled = False
        TxtProducto.Text = ""
        BtnBuscarProducto.Enabled = False
    End Sub

    ''' <summary>
    ''' Enables product entry and clears any previous name. Until a name is entered, the filtered
    ''' query compares Producto with empty text.
    ''' </summary>
    Private Sub RBtnProducto_CheckedChanged(sender As Object, e As EventArgs) Handles RBtnProducto.CheckedChanged
        TxtProducto.Enabled = True
        TxtProducto.Text = ""
        BtnBuscarProducto.Enabled = True

    End Sub

    ''' <summary>
    ''' Sets the shared Buscar and BusquedaProducto values before opening FrmBuscar as a modal
    ''' dialog, with both the dialog and its grid sized to 550 by 300. ShowDialog blocks here until
    ''' that form closes.
    ''' </summary>
    Private Sub BtnBuscarProducto_Click(sender As Object, e As EventArgs) Handles BtnBuscarProducto.Click
        Buscar = "PRODUCTO"
        BusquedaProducto = "CONSULTASPRODUCCION"
        FrmBuscar.Datos_Busqueda.Size = New Size(550, 300)
        FrmBuscar.Datos_Busqueda.RowHeadersVisible = False
        FrmBuscar.Size = New Size(550, 300)
        FrmBuscar.ShowDialog()
    End Sub
    ''' <summary>
    ''' Exports the grid to a new, visible Excel workbook. It writes a bordered header block in
    ''' B2:M7, a title row at row 10, one row per grid row from row 11 and three signature lines
    ''' below the data. The workbook is left open, and nothing here saves it.
    ''' </summary>
    Private Sub BtnAgregarPresentacion_Click(sender As Object, e As EventArgs) Handles BtnAgregarPresentacion.Click
        'Declaramos las variables 
        Dim Fila As Integer = 6
        Dim olbica = 0
        Dim id_bodeguero = 0
        Dim Columna As Integer = 0
        Dim Numeros As Integer = 1
        Dim kilos As New Decimal(0)
        Dim libras As New Decimal(0)
        Dim valor As New Decimal(0)
        Dim precio As New Decimal(0)
        Dim aplicacion As Microsoft.Office.Interop.Excel.Application 'se estan nombrando variables excel
        Dim libroTrabajo As Microsoft.Office.Interop.Excel.Workbook
        Dim columnas_letras As String = ""
        Dim WS As Microsoft.Office.Interop.Excel.Worksheet
        Dim rango As Microsoft.Office.Interop.Excel.Range
        Dim msj2 As String = ""
        Dim msj3 As String = ""
        Dim renglones As Integer = 0
        Dim proveedor As Integer = 0
        Dim ok1 As Integer = 0
        Dim ok2 As Integer = 0
        Dim ki As Integer = 0
        Dim final As New Decimal(0)
        Dim Suma_final As New Decimal(0)
        Dim canti As Integer = 0
        Dim result As Integer = 0
        Dim salidas As New Decimal(0)

        Dim valor_letras As String = ""

        Dim ctd = 0
        Dim Ncta As New Decimal(0)
        Dim porcentaje As New Decimal(0)
        Dim Num_Total As New Decimal(0)
        Dim col As Integer = 0
        Dim variable_control As Integer = Datos_Grid.RowCount()
        Dim t As Integer = 0
        Dim iva As New Decimal(0)
        Dim a As Integer = 0
        Dim b As Integer = 0
        Dim c As Integer = 0
        Dim total As New Decimal(0)
        Dim Factura As String = ""
        Dim Op As String = ""

        'Colocamos la direccion del dato de Excel
        aplicacion = New Microsoft.Office.Interop.Excel.Application()
        aplicacion.Visible = True
        'creamos un libro de trabajo que le asignamos al libro que creamos en base al aplicativo.
        libroTrabajo = aplicacion.Workbooks.Add
        'asignamos la una hoja calculo de Excel a la libreta
        WS = libroTrabajo.Worksheets.Add()
        WS.Name = "SALIDAS"
        ' The second assignment wins, so the sheet ends up named REPORTE.
        WS.Name = "REPORTE"
        ' B2:C7 holds no text and sits under the logo added below. D2:M3 takes the company name,
        ' D4:J5 the form title and K4:M5 the address, and rows 6 and 7 each get five two-column
        ' cells.
        WS.Range("B2:C7").Merge()
        WS.Range("D2:M3").Merge()
        WS.Range("D2:M3").Interior.ColorIndex = 14
        WS.Range("D2:M3").Font.ColorIndex = 2
        WS.Range("D4:J5").Merge()
        WS.Range("K4:M5").Merge()

        WS.Range("D6:E6").Merge()
        WS.Range("F6:G6").Merge()
        WS.Range("H6:I6").Merge()
        WS.Range("J6:K6").Merge()
        WS.Range("L6:M6").Merge()

        WS.Range("D7:E7").Merge()
        WS.Range("F7:G7").Merge()
        WS.Range("H7:I7").Merge()
        WS.Range("J7:K7").Merge()
        WS.Range("L7:M7").Merge()

        ' Borders and wrapping cover the whole header block, B2 to M7.
        WS.Range(WS.Cells(2, 2), WS.Cells(7, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous ' para los bordes
        WS.Range(WS.Cells(2, 2), WS.Cells(7, 13)).WrapText = True
        WS.Range("D2:M7").Font.Name = "Arial"

        WS.Range("D2:M3").Value = "EMPRESA EJEMPLO S.A."
        WS.Range("D2:M3").Font.Bold = True
        WS.Range("D2:M3").Font.Italic = True
        WS.Range("D2:M3").Font.Size = 20
        WS.Range("D2:M3").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        ' The sheet title comes from LblTitulo, so it matches the label the form shows.
        WS.Range("D4:J5").Value = LblTitulo.Text
        WS.Range("D4:J5").Font.Size = 16
        WS.Range("D4:J5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        WS.Range("K4:M5").Font.Name = "Arial Narrow"
        WS.Range("K4:M5").Value = "Calle Ejemplo No.1, Colonia Ejemplo, C.P. 00000 Ciudad Ejemplo"
        WS.Range("K4:M5").Font.Size = 12
        WS.Range("K4:M5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        WS.Range("D6:E6").Value = "Fecha de Emision:"
        WS.Range("D6:E6").Font.Size = 12
        WS.Range("D6:E6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        WS.Range("F6:G6").Value = "Ultima Emision:"
        WS.Range("F6:G6").Font.Size = 12
        WS.Range("F6:G6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        WS.Range("H6:I6").Value = "Núm. de Revisión:"
        WS.Range("H6:I6").Font.Size = 12
        WS.Range("H6:I6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        WS.Range("J6:K6").Value = "PRODUCTO"
        WS.Range("J6:K6").Font.Size = 12
        WS.Range("J6:K6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        WS.Range("L6:M6").Value = "Pagina:"
        WS.Range("L6:M6").Font.Size = 12
        WS.Range("L6:M6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        ' The row 7 cells under the labels are written as empty text.
        WS.Range("D7:E7").Value = ""
        WS.Range("D7:E7").Font.Size = 12
        WS.Range("D7:E7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        WS.Range("F7:G7").Value = ""
        WS.Range("F7:G7").Font.Size = 12
        WS.Range("F7:G7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        WS.Range("H7:I7").Value = ""
        WS.Range("H7:I7").Font.Size = 12
        WS.Range("H7:I7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        WS.Range("J7:K7").Value = ""
        WS.Range("J7:K7").Font.Size = 12
        WS.Range("J7:K7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        WS.Range("L7:M7").Value = ""
        WS.Range("L7:M7").Font.Size = 12
        WS.Range("L7:M7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        ' Places the logo from a fixed file path at 70,25 with a size of 100 by 80 points,
        ' embedded in the workbook rather than linked, over the B2:C7 block. The file must exist
        ' on the machine that runs the export.
        WS.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 70, 25, 100, 80)


        ' Fila starts at 6 but is reset here, so the data table always begins at row 10.
        Fila = 10


        WS.Cells(Fila, 1) = "FECHA"
        WS.Cells(Fila, 1).Interior.ColorIndex = 43
        WS.Range(WS.Cells(Fila, 1), WS.Cells(Fila, 1)).Merge()


        WS.Cells(Fila, 2) = "PRODUCTO"
        WS.Cells(Fila, 2).Interior.ColorIndex = 43
        WS.Range(WS.Cells(Fila, 2), WS.Cells(Fila, 5)).Merge() 'producto

        WS.Cells(Fila, 6) = "LOTE"
        WS.Cells(Fila, 6).Interior.ColorIndex = 43
        WS.Range(WS.Cells(Fila, 6), WS.Cells(Fila, 7)).Merge()



        WS.Cells(Fila, 8) = "SACO"
        WS.Cells(Fila, 8).Interior.ColorIndex = 43
        WS.Range(WS.Cells(Fila, 8), WS.Cells(Fila, 9)).Merge()

        WS.Cells(Fila, 10) = "LIBRAS"
        WS.Cells(Fila, 10).Interior.ColorIndex = 43
        WS.Range(WS.Cells(Fila, 10), WS.Cells(Fila, 11)).Merge()


        WS.Range(WS.Cells(Fila, 2), WS.Cells(Fila, 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous ' para los bordes
        WS.Range(WS.Cells(Fila, 2), WS.Cells(Fila, 11)).WrapText = True
        Fila += 1

        ' Copies grid columns 1 to 5 and leaves out the hidden ID columns 0 and 6. Each pass
        ' writes one sheet row and then advances Fila.
        For Each Rf As DataGridViewRow In Datos_Grid.Rows

            WS.Cells(Fila, 1) = Datos_Grid.Item(1, Rf.Index).Value 'fecha
            WS.Cells(Fila, 2) = Datos_Grid.Item(2, Rf.Index).Value 'producto
            WS.Range(WS.Cells(Fila, 2), WS.Cells(Fila, 5)).Merge()
            WS.Cells(Fila, 6) = Datos_Grid.Item(3, Rf.Index).Value 'LOTE
            WS.Range(WS.Cells(Fila, 6), WS.Cells(Fila, 7)).Merge()

            WS.Cells(Fila, 8) = Datos_Grid.Item(4, Rf.Index).Value ' sacos
            WS.Range(WS.Cells(Fila, 8), WS.Cells(Fila, 9)).Merge()
            WS.Cells(Fila, 10) = Datos_Grid.Item(5, Rf.Index).Value ' libras 
            WS.Range(WS.Cells(Fila, 10), WS.Cells(Fila, 11)).Merge()
            WS.Range(WS.Cells(Fila, 1), WS.Cells(Fila, 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous ' para los bordes
            WS.Range(WS.Cells(Fila, 1), WS.Cells(Fila, 11)).WrapText = True

            Fila += 1

        Next

        ' Example: three grid rows fill sheet rows 11 to 13, Fila ends at 14, and this step puts
        ' the signature lines on row 16 in columns B, F and J.
        Fila += 2

        WS.Cells(Fila, 2) = "Solicito:___________________________"
        WS.Cells(Fila, 6) = "Recibio:___________________________"
        WS.Cells(Fila, 10) = "Reviso:___________________________"


    End Sub

End Class
