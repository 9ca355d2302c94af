Imports System.Data.Sql
Imports System.Data.SqlClient

Partial Public Class FrmLotesReproceso2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills Datos_Reproceso from one of two sources chosen by referencia. "REPROCESO1" reads
    ''' detail lines from three detail/header table pairs. "REPROCESO2" reads reproceso rows whose
    ''' Tipo_Reproceso is 'REPROCESO 2'. Any other referencia value adds no rows. ChkHabilitar
    ''' decides whether the picker's day is a filter.
    ''' </summary>
    Private Sub BtnBuscar_Click(sender As Object, e As EventArgs) Handles BtnBuscar.Click
        Dim loteID As Decimal = 0
        Dim idReproceso As Integer = 0
        Dim fecha_ingreso As String = ""
        Dim fecha_egreso As String = ""
        Dim Libras_Faltantes As Decimal = 0.0

        Dim id_formula As Integer = 0
        Dim formula As String = ""
        Dim lote As String = ""
        Dim traspaso As Integer = 0
        Dim idDetalleTraspaso As Integer = 0

        ' nombre_inventario and fecha are set for each REPROCESO1 row and read by Rows.Add in the
        ' same pass of the loop, so nothing carries over from one row to the next.
        Dim nombre_inventario As String
        Dim fecha As Date

        ' The variable starts empty and is replaced right away, so every query that sends @fecha
        ' gets the picker's day as yyyy-MM-dd text. If Fecha is a datetime column, SQL Server
        ' reads that text according to the session's DATEFORMAT setting. Date and datetime2
        ' columns read it the same way under any setting.
        Dim fecha_busqueda As String = ""
        ' Only the calendar day of the picker is kept; its time of day is dropped. This runs even
        ' when ChkHabilitar is off, but then no query receives it.
        fecha_busqueda = Format(DTPFechaBusquedaFiltros.Value, "yyyy-MM-dd")

        ' Both referencia groups have the same shape: two checkbox states, each with eight filter
        ' combinations. Changing a table, a join or a match rule therefore means editing up to
        ' sixteen copies of the query text.
        If referencia = "REPROCESO1" Then
            ' Checked means every REPROCESO1 variant also requires Fecha = @fecha. The unchecked
            ' block further down repeats the same eight combinations without that condition.
            If ChkHabilitar.Checked = True Then

                ' This is called in every branch before any query runs, so whatever it does to the
                ' grid happens before Rows.Add adds anything.
                formato_reproceso()
                ' Each filter is tested only against "". A field holding just spaces counts as
                ' filled, and those spaces become part of the match text. The eight conditions
                ' cover every filled/empty mix, so exactly one branch runs.
                If CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text = "" Then
                    ' Using disposes conx at End Using even when a conversion error inside the
                    ' loop leaves the block early. The explicit Close runs only after every row
                    ' has been read.
                    Using conx As New SqlConnection
                    ' Open fails here when the server cannot be reached. By then formato_reproceso
                    ' has already run, so the grid stays as that call left it and no rows are
                    ' added.
                    conx.ConnectionString = conection

                    ' Each search opens its own connection with the conection string and closes it
                    ' after the loop.
                    conx.Open()
                    ' UNION needs all three SELECT * results to have the same number of columns
                    ' with compatible types, in the same order; otherwise SQL Server rejects the
                    ' whole statement. Plain UNION also drops rows that are equal in every column.
                    ' The joined string has no line breaks, so the first "--" turns everything
                    ' after it into a comment, including any clause appended later. Fecha has no
                    ' table prefix, so it must exist in only one table of each join, or the
                    ' statement fails as ambiguous.
                    Dim comand As New SqlCommand(" SELECT * FROM Detalle_TraspasosPT DT inner join traspasosPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha= @fecha " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosPTPulpa DT inner join traspasosPulpaPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha= @fecha " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosSobrantesPT DT inner join TraspasosSobrantesPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha=@fecha " &
                                                 " --union " &
                                                 " --SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on DT.id_traspaso=T.folio " &
                                                 " --where DT.LibrasFaltantes >0 and Fecha= @fecha ", conx)
                    ' The same @fecha value serves all three SELECTs. AddWithValue sends it as
                    ' text, and SQL Server converts it for the comparison with Fecha. If Fecha
                    ' stores a time of day, only rows at midnight of that day are equal.
                    comand.Parameters.AddWithValue("@fecha", fecha_busqueda)
                    ' UNION without ORDER BY gives no defined row order. The grid may list the
                    ' three sources interleaved, and in a different order from one search to the
                    ' next.
                    Dim lector As SqlDataReader
                    ' All three SELECTs go to the server as one statement. SQL errors, such as an
                    ' ambiguous column or a column count mismatch between the SELECTs, are raised
                    ' here as a SqlException, not when the command is built.
                    lector = comand.ExecuteReader

                    ' Values are read by position in the SELECT * result, with the detail table's
                    ' columns first and then the header's. Adding, removing or reordering a column
                    ' in any of the six tables shifts what lands in each grid cell.
                    While lector.Read

                        ' These assignments convert implicitly to Integer, String and Date. A NULL
                        ' in column 0, 7, 11 or 14 arrives as DBNull, fails the conversion and
                        ' ends the search with an exception.
                        idReproceso = lector.Item(0)
                        traspaso = lector.Item(7)
                        ' Column 11 reaches the last grid cell through this variable rather than
                        ' straight from the reader.
                        nombre_inventario = lector.Item(11)
                        ' Column 14 must hold a value convertible to Date.
                        fecha = lector.Item(14)
                        ' Cell order must match the grid's column order: id, date as two-digit
                        ' day, two-digit month and four-digit year, then columns 4, 2, 3, 9, 10
                        ' and finally column 11.
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(fecha, "dd/MM/yyyy"), lector.Item(4), lector.Item(2), lector.Item(3), lector.Item(9), lector.Item(10), nombre_inventario)

                    End While
                    ' Closing the connection also ends the open reader, so this must stay after
                    ' the loop has read the last row.
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text = "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' Formula is an exact, whole-value match. The pounds and lote filters in the
                    ' other variants match text anywhere in the value.
                    Dim comand As New SqlCommand(" SELECT * FROM Detalle_TraspasosPT DT inner join traspasosPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha=@fecha and Formula =@formula " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosPTPulpa DT inner join traspasosPulpaPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha=@fecha and Formula =@formula " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosSobrantesPT DT inner join TraspasosSobrantesPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha=@fecha and Formula =@formula " &
                                                 " --union " &
                                                 " --SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on DT.id_traspaso=T.folio " &
                                                 " --where DT.LibrasFaltantes >0 and Fecha=@fecha and Formula =@formula ", conx)
                    ' The text uses @fecha and @formula three times each. One AddWithValue per
                    ' name serves every occurrence. A name in the text with no matching parameter
                    ' makes ExecuteReader fail with a SqlException.
                    comand.Parameters.AddWithValue("@fecha", fecha_busqueda)
                    ' The combo box's displayed text is what gets compared, not a selected key.
                    ' Typed text that matches no Formula value returns no rows.
                    comand.Parameters.AddWithValue("@formula", CmbFormulaFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    ' For formula X on day D, every line dated D with pounds left and a Formula of
                    ' exactly X is listed, from all three sources. When no line matches, the loop
                    ' body never runs and nothing is added.
                    While lector.Read

                        idReproceso = lector.Item(0)
                        traspaso = lector.Item(7)
                        nombre_inventario = lector.Item(11)
                        ' If column 14 arrives as text rather than a date, the implicit Date
                        ' conversion parses it in the current culture.
                        fecha = lector.Item(14)
                        ' Format writes '/' as the current culture's date separator, so on a
                        ' machine with another culture the date cell can show a different
                        ' separator.
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(fecha, "dd/MM/yyyy"), lector.Item(4), lector.Item(2), lector.Item(3), lector.Item(9), lector.Item(10), nombre_inventario)

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text = "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' LIKE on the pounds column compares its text form. With both sides wrapped in
                    ' %, "12" finds any amount whose text contains 12, such as 12.5, 112 or 312.
                    ' The unqualified LibrasFaltantes resolves only while one table in each join
                    ' has that name.
                    Dim comand As New SqlCommand(" SELECT * FROM Detalle_TraspasosPT DT inner join traspasosPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha= @fecha  and LibrasFaltantes like '%' + @libras + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosPTPulpa DT inner join traspasosPulpaPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha= @fecha and LibrasFaltantes like '%' + @libras + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosSobrantesPT DT inner join TraspasosSobrantesPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha=@fecha and LibrasFaltantes like '%' + @libras + '%' " &
                                                 " --union " &
                                                 " --SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on DT.id_traspaso=T.folio " &
                                                 " --where DT.LibrasFaltantes >0 and Fecha= @fecha and LibrasFaltantes like '%' + @libras + '%' ", conx)
                    ' If LibrasFaltantes is a decimal with two places, 12.5 becomes the text 12.50
                    ' before LIKE compares it. Typing 12.50, 2.5 or 50 then matches that amount.
                    ' SQL Server's text form always uses '.', so typing 12,5 finds nothing.
                    comand.Parameters.AddWithValue("@fecha", fecha_busqueda)
                    ' The typed text goes in unchanged. A % or _ inside it acts as a LIKE
                    ' wildcard, not a literal character.
                    comand.Parameters.AddWithValue("@libras", TxtLibrasFiltros.Text)
                    ' Spaces typed in the pounds box stay inside the pattern. " 12" needs a space
                    ' before 12 in the converted text, which a number's text form does not have.
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        idReproceso = lector.Item(0)
                        traspaso = lector.Item(7)
                        nombre_inventario = lector.Item(11)
                        fecha = lector.Item(14)
                        ' The grid's third to seventh cells take columns 4, 2, 3, 9 and 10 here.
                        ' The REPROCESO2 rows fill them from columns 2, formula, 3, 11 and 14, and
                        ' take the date from column 12 instead of 14. One grid column can
                        ' therefore hold different fields depending on referencia.
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(fecha, "dd/MM/yyyy"), lector.Item(4), lector.Item(2), lector.Item(3), lector.Item(9), lector.Item(10), nombre_inventario)

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text <> "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' Lote matches anywhere inside the lot text, so "7" finds every lot containing
                    ' a 7. % and _ typed by the user act as wildcards.
                    Dim comand As New SqlCommand(" SELECT * FROM Detalle_TraspasosPT DT inner join traspasosPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha= @fecha  and Lote like '%' + @lote + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosPTPulpa DT inner join traspasosPulpaPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha= @fecha and Lote like '%' + @lote + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosSobrantesPT DT inner join TraspasosSobrantesPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha=@fecha and Lote like '%' + @lote + '%' " &
                                                 " --union " &
                                                 " --SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on DT.id_traspaso=T.folio " &
                                                 " --where DT.LibrasFaltantes >0 and Fecha= @fecha and Lote like '%' + @lote + '%' ", conx)
                    ' Lote has no table prefix, so, as with Fecha, only one table in each of the
                    ' three joins may have a column by that name.
                    comand.Parameters.AddWithValue("@fecha", fecha_busqueda)
                    ' The pattern is nvarchar, so LIKE treats its trailing spaces as significant.
                    ' "A7 " becomes '%A7 %' and needs a space after A7 in the lot text, whereas an
                    ' = comparison would ignore the trailing space.
                    comand.Parameters.AddWithValue("@lote", txtLoteFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        idReproceso = lector.Item(0)
                        traspaso = lector.Item(7)
                        nombre_inventario = lector.Item(11)
                        fecha = lector.Item(14)
                        ' For lote 7 on day D, lines with lot text such as 17 or A7B and pounds
                        ' above zero land here, one grid row per line, whichever of the three
                        ' sources they come from.
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(fecha, "dd/MM/yyyy"), lector.Item(4), lector.Item(2), lector.Item(3), lector.Item(9), lector.Item(10), nombre_inventario)

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text = "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' When several filters are filled they are joined with AND, so a row must pass
                    ' every filled field.
                    Dim comand As New SqlCommand(" SELECT * FROM Detalle_TraspasosPT DT inner join traspasosPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha= @fecha  and Formula = @formula and LibrasFaltantes like '%' + @libras + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosPTPulpa DT inner join traspasosPulpaPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha= @fecha and Formula = @formula and LibrasFaltantes like '%' + @libras + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosSobrantesPT DT inner join TraspasosSobrantesPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha=@fecha and Formula = @formula and LibrasFaltantes like '%' + @libras + '%' " &
                                                 " --union " &
                                                 " --SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on DT.id_traspaso=T.folio " &
                                                 " --where DT.LibrasFaltantes >0 and Fecha= @fecha and Formula = @formula and LibrasFaltantes like '%' + @libras + '%' ", conx)
                    ' SqlClient binds parameters by name, so the order of these AddWithValue calls
                    ' does not have to follow the order of the names in the text.
                    comand.Parameters.AddWithValue("@fecha", fecha_busqueda)
                    ' Whether Formula = @formula ignores case depends on the column's collation.
                    ' The = comparison ignores trailing spaces, so "X " typed with a space still
                    ' equals X.
                    comand.Parameters.AddWithValue("@formula", CmbFormulaFiltros.Text)
                    ' For formula X and pounds 5, a line passes only when its Formula is exactly X
                    ' and its pounds text contains 5, as with 5, 15 or 2.5, besides having pounds
                    ' above zero on the picker's day.
                    comand.Parameters.AddWithValue("@libras", TxtLibrasFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        idReproceso = lector.Item(0)
                        traspaso = lector.Item(7)
                        nombre_inventario = lector.Item(11)
                        fecha = lector.Item(14)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(fecha, "dd/MM/yyyy"), lector.Item(4), lector.Item(2), lector.Item(3), lector.Item(9), lector.Item(10), nombre_inventario)

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text <> "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' For formula X and lote 7, a line is listed when its Formula is exactly X and
                    ' its Lote contains 7 anywhere, with Fecha equal to the picker's day, from any
                    ' of the three sources.
                    Dim comand As New SqlCommand(" SELECT * FROM Detalle_TraspasosPT DT inner join traspasosPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha= @fecha  and Formula = @formula and Lote like '%' + @lote + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosPTPulpa DT inner join traspasosPulpaPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha= @fecha and Formula = @formula and Lote like '%' + @lote + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosSobrantesPT DT inner join TraspasosSobrantesPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha=@fecha and Formula = @formula and Lote like '%' + @lote + '%' " &
                                                 " --union " &
                                                 " --SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on DT.id_traspaso=T.folio " &
                                                 " --where DT.LibrasFaltantes >0 and Fecha= @fecha and Formula = @formula and Lote like '%' + @lote + '%' ", conx)
                    comand.Parameters.AddWithValue("@fecha", fecha_busqueda)
                    comand.Parameters.AddWithValue("@formula", CmbFormulaFiltros.Text)
                    ' The lot text arrives as nvarchar, sized to what was typed. The joining with
                    ' the two % signs happens in SQL, not in VB.
                    comand.Parameters.AddWithValue("@lote", txtLoteFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        idReproceso = lector.Item(0)
                        traspaso = lector.Item(7)
                        nombre_inventario = lector.Item(11)
                        fecha = lector.Item(14)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(fecha, "dd/MM/yyyy"), lector.Item(4), lector.Item(2), lector.Item(3), lector.Item(9), lector.Item(10), nombre_inventario)

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text <> "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' Pounds and lote are both substring matches here, and each is tested on its
                    ' own text form.
                    Dim comand As New SqlCommand(" SELECT * FROM Detalle_TraspasosPT DT inner join traspasosPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha= @fecha  and LibrasFaltantes like '%' + @libras + '%' and Lote like '%' + @lote + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosPTPulpa DT inner join traspasosPulpaPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha= @fecha and LibrasFaltantes like '%' + @libras + '%' and Lote like '%' + @lote + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosSobrantesPT DT inner join TraspasosSobrantesPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha=@fecha and LibrasFaltantes like '%' + @libras + '%' and Lote like '%' + @lote + '%' " &
                                                 " --union " &
                                                 " --SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on DT.id_traspaso=T.folio " &
                                                 " --where DT.LibrasFaltantes >0 and Fecha= @fecha and LibrasFaltantes like '%' + @libras + '%' and Lote like '%' + @lote + '%' ", conx)
                    comand.Parameters.AddWithValue("@fecha", fecha_busqueda)
                    comand.Parameters.AddWithValue("@libras", TxtLibrasFiltros.Text)
                    ' With pounds 3 and lote A, an amount of 30 in lot BA2 passes, because both
                    ' tests are substring matches and neither is anchored at the start.
                    comand.Parameters.AddWithValue("@lote", txtLoteFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        idReproceso = lector.Item(0)
                        traspaso = lector.Item(7)
                        nombre_inventario = lector.Item(11)
                        fecha = lector.Item(14)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(fecha, "dd/MM/yyyy"), lector.Item(4), lector.Item(2), lector.Item(3), lector.Item(9), lector.Item(10), nombre_inventario)

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text <> "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' This is the narrowest REPROCESO1 variant: date, exact formula, and substring
                    ' matches on both pounds and lote.
                    Dim comand As New SqlCommand(" SELECT * FROM Detalle_TraspasosPT DT inner join traspasosPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha= @fecha and Formula = @formula  and LibrasFaltantes like '%' + @libras + '%' and Lote like '%' + @lote + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosPTPulpa DT inner join traspasosPulpaPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha= @fecha and Formula = @formula and LibrasFaltantes like '%' + @libras + '%' and Lote like '%' + @lote + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosSobrantesPT DT inner join TraspasosSobrantesPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Fecha=@fecha and Formula = @formula and LibrasFaltantes like '%' + @libras + '%' and Lote like '%' + @lote + '%' " &
                                                 " --union " &
                                                 " --SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on DT.id_traspaso=T.folio " &
                                                 " --where DT.LibrasFaltantes >0 and Fecha= @fecha and Formula = @formula and LibrasFaltantes like '%' + @libras + '%' and Lote like '%' + @lote + '%' ", conx)
                    ' Four distinct names appear in the text, so four parameters are added, and
                    ' each one is reused by all three SELECTs.
                    comand.Parameters.AddWithValue("@fecha", fecha_busqueda)
                    comand.Parameters.AddWithValue("@formula", CmbFormulaFiltros.Text)
                    comand.Parameters.AddWithValue("@libras", TxtLibrasFiltros.Text)
                    ' For day D, formula X, pounds 2 and lote 9, a line needs Fecha equal to D,
                    ' Formula equal to X, a pounds text containing 2 and a lot text containing 9,
                    ' besides pounds above zero.
                    comand.Parameters.AddWithValue("@lote", txtLoteFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        idReproceso = lector.Item(0)
                        traspaso = lector.Item(7)
                        nombre_inventario = lector.Item(11)
                        fecha = lector.Item(14)
                        ' Every REPROCESO1 branch adds rows with this same cell list, so a change
                        ' to the grid's columns has to be made in all sixteen copies.
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(fecha, "dd/MM/yyyy"), lector.Item(4), lector.Item(2), lector.Item(3), lector.Item(9), lector.Item(10), nombre_inventario)

                    End While
                    conx.Close()
                    End Using

                End If

            ElseIf ChkHabilitar.Checked = False Then

                ' Unchecked: the same eight combinations as the checked block, without any Fecha
                ' condition. Matching rows from every date are listed, and fecha_busqueda is not
                ' sent.
                formato_reproceso()

                ' And evaluates every comparison even after one is false. With only text
                ' comparisons, the outcome is the same as with AndAlso.
                If CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text = "" Then

                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' With no filters at all, this returns every detail line with pounds left from
                    ' all three sources, so the row count grows with the tables.
                    Dim comand As New SqlCommand(" SELECT * FROM Detalle_TraspasosPT DT inner join traspasosPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosPTPulpa DT inner join traspasosPulpaPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosSobrantesPT DT inner join TraspasosSobrantesPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 " &
                                                 " --union " &
                                                 " --SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on DT.id_traspaso=T.folio " &
                                                 " --where DT.LibrasFaltantes >0 ", conx)
                    ' No parameters are added, because this text contains no @ names.
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        idReproceso = lector.Item(0)
                        traspaso = lector.Item(7)
                        nombre_inventario = lector.Item(11)
                        fecha = lector.Item(14)
                        ' Lines from any day appear here, so the date cell is the only place that
                        ' shows which day each line belongs to.
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(fecha, "dd/MM/yyyy"), lector.Item(4), lector.Item(2), lector.Item(3), lector.Item(9), lector.Item(10), nombre_inventario)

                    End While
                    ' Same close-after-loop rule as above: the reader must be fully read before
                    ' this line.
                    conx.Close()
                    End Using

                ElseIf CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text = "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    Dim comand As New SqlCommand(" SELECT * FROM Detalle_TraspasosPT DT inner join traspasosPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Formula =@formula " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosPTPulpa DT inner join traspasosPulpaPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Formula =@formula " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosSobrantesPT DT inner join TraspasosSobrantesPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Formula =@formula " &
                                                 " --union " &
                                                 " --SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on DT.id_traspaso=T.folio " &
                                                 " --where DT.LibrasFaltantes >0 and Formula =@formula ", conx)
                    ' Exact match on Formula, as in the dated variant.
                    comand.Parameters.AddWithValue("@formula", CmbFormulaFiltros.Text)
                    ' For formula X, lines whose Formula is exactly X are listed from every date
                    ' and all three sources. Under a case-insensitive collation, x typed in
                    ' lowercase matches as well.
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        idReproceso = lector.Item(0)
                        traspaso = lector.Item(7)
                        nombre_inventario = lector.Item(11)
                        fecha = lector.Item(14)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(fecha, "dd/MM/yyyy"), lector.Item(4), lector.Item(2), lector.Item(3), lector.Item(9), lector.Item(10), nombre_inventario)

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text = "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' Same rule as the dated variant: LIKE with % on both sides of the pounds
                    ' text.
                    Dim comand As New SqlCommand(" SELECT * FROM Detalle_TraspasosPT DT inner join traspasosPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and LibrasFaltantes like '%' + @libras + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosPTPulpa DT inner join traspasosPulpaPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and LibrasFaltantes like '%' + @libras + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosSobrantesPT DT inner join TraspasosSobrantesPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and LibrasFaltantes like '%' + @libras + '%' " &
                                                 " --union " &
                                                 " --SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on DT.id_traspaso=T.folio " &
                                                 " --where DT.LibrasFaltantes >0 and LibrasFaltantes like '%' + @libras + '%' ", conx)
                    ' Pounds 7 with no date matches 7, 17 and 70.5 on any day alike, so a single
                    ' digit can return a large share of the open lines.
                    comand.Parameters.AddWithValue("@libras", TxtLibrasFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        idReproceso = lector.Item(0)
                        traspaso = lector.Item(7)
                        nombre_inventario = lector.Item(11)
                        fecha = lector.Item(14)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(fecha, "dd/MM/yyyy"), lector.Item(4), lector.Item(2), lector.Item(3), lector.Item(9), lector.Item(10), nombre_inventario)

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text <> "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' Lote substring match without a date, so one short fragment can return lots
                    ' from every day.
                    Dim comand As New SqlCommand(" SELECT * FROM Detalle_TraspasosPT DT inner join traspasosPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Lote like '%' + @lote + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosPTPulpa DT inner join traspasosPulpaPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Lote like '%' + @lote + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosSobrantesPT DT inner join TraspasosSobrantesPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Lote like '%' + @lote + '%' " &
                                                 " --union " &
                                                 " --SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on DT.id_traspaso=T.folio " &
                                                 " --where DT.LibrasFaltantes >0 and Lote like '%' + @lote + '%' ", conx)
                    ' Typing only % makes the pattern '%%%', which lists every line whose Lote is
                    ' not NULL. Leaving the box empty adds no Lote condition, so lines with a NULL
                    ' lot are kept too.
                    comand.Parameters.AddWithValue("@lote", txtLoteFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        idReproceso = lector.Item(0)
                        traspaso = lector.Item(7)
                        nombre_inventario = lector.Item(11)
                        fecha = lector.Item(14)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(fecha, "dd/MM/yyyy"), lector.Item(4), lector.Item(2), lector.Item(3), lector.Item(9), lector.Item(10), nombre_inventario)

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text = "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' For formula X and pounds 4 with no date, lines of any day pass when Formula
                    ' is exactly X and the pounds text contains 4, as with 4.5 or 140.
                    Dim comand As New SqlCommand(" SELECT * FROM Detalle_TraspasosPT DT inner join traspasosPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Formula = @formula and LibrasFaltantes like '%' + @libras + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosPTPulpa DT inner join traspasosPulpaPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Formula = @formula and LibrasFaltantes like '%' + @libras + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosSobrantesPT DT inner join TraspasosSobrantesPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Formula = @formula and LibrasFaltantes like '%' + @libras + '%' " &
                                                 " --union " &
                                                 " --SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on DT.id_traspaso=T.folio " &
                                                 " --where DT.LibrasFaltantes >0 and Formula = @formula and LibrasFaltantes like '%' + @libras + '%' ", conx)
                    comand.Parameters.AddWithValue("@formula", CmbFormulaFiltros.Text)
                    ' Both values go in as strings, and the pounds text is never checked as a
                    ' number, so whatever is typed, digits or not, becomes part of the pattern.
                    comand.Parameters.AddWithValue("@libras", TxtLibrasFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        idReproceso = lector.Item(0)
                        traspaso = lector.Item(7)
                        nombre_inventario = lector.Item(11)
                        fecha = lector.Item(14)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(fecha, "dd/MM/yyyy"), lector.Item(4), lector.Item(2), lector.Item(3), lector.Item(9), lector.Item(10), nombre_inventario)

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text <> "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' For formula X and lote B with no date, a line of any day passes when its
                    ' Formula is exactly X and its lot text contains B, as in B1 or AB.
                    Dim comand As New SqlCommand(" SELECT * FROM Detalle_TraspasosPT DT inner join traspasosPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Formula = @formula and Lote like '%' + @lote + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosPTPulpa DT inner join traspasosPulpaPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Formula = @formula and Lote like '%' + @lote + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosSobrantesPT DT inner join TraspasosSobrantesPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Formula = @formula and Lote like '%' + @lote + '%' " &
                                                 " --union " &
                                                 " --SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on DT.id_traspaso=T.folio " &
                                                 " --where DT.LibrasFaltantes >0 and Formula = @formula and Lote like '%' + @lote + '%' ", conx)
                    comand.Parameters.AddWithValue("@formula", CmbFormulaFiltros.Text)
                    comand.Parameters.AddWithValue("@lote", txtLoteFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        idReproceso = lector.Item(0)
                        traspaso = lector.Item(7)
                        nombre_inventario = lector.Item(11)
                        fecha = lector.Item(14)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(fecha, "dd/MM/yyyy"), lector.Item(4), lector.Item(2), lector.Item(3), lector.Item(9), lector.Item(10), nombre_inventario)

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text <> "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' With pounds 8 and lote 3 and no date, a line holding 18 pounds in lot 230
                    ' passes on any day, since both are substring tests.
                    Dim comand As New SqlCommand(" SELECT * FROM Detalle_TraspasosPT DT inner join traspasosPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and LibrasFaltantes like '%' + @libras + '%' and Lote like '%' + @lote + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosPTPulpa DT inner join traspasosPulpaPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and LibrasFaltantes like '%' + @libras + '%' and Lote like '%' + @lote + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosSobrantesPT DT inner join TraspasosSobrantesPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and LibrasFaltantes like '%' + @libras + '%' and Lote like '%' + @lote + '%' " &
                                                 " --union " &
                                                 " --SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on DT.id_traspaso=T.folio " &
                                                 " --where DT.LibrasFaltantes >0 and LibrasFaltantes like '%' + @libras + '%' and Lote like '%' + @lote + '%' ", conx)
                    comand.Parameters.AddWithValue("@libras", TxtLibrasFiltros.Text)
                    comand.Parameters.AddWithValue("@lote", txtLoteFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        idReproceso = lector.Item(0)
                        traspaso = lector.Item(7)
                        nombre_inventario = lector.Item(11)
                        fecha = lector.Item(14)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(fecha, "dd/MM/yyyy"), lector.Item(4), lector.Item(2), lector.Item(3), lector.Item(9), lector.Item(10), nombre_inventario)

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text <> "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' The first SELECT spreads its WHERE across two string pieces. The piece
                    ' boundary needs the leading space, which keeps "@formula" and "and" apart.
                    Dim comand As New SqlCommand(" SELECT * FROM Detalle_TraspasosPT DT inner join traspasosPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Formula = @formula " &
                                                 " and LibrasFaltantes like '%' + @libras + '%' and Lote like '%' + @lote + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosPTPulpa DT inner join traspasosPulpaPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Formula = @formula and LibrasFaltantes like '%' + @libras + '%' and Lote like '%' + @lote + '%' " &
                                                 " union " &
                                                 " SELECT * FROM Detalle_TraspasosSobrantesPT DT inner join TraspasosSobrantesPT T on DT.id_traspaso=T.folio " &
                                                 " where DT.LibrasFaltantes >0 and Formula = @formula and LibrasFaltantes like '%' + @libras + '%' and Lote like '%' + @lote + '%' " &
                                                 " --union " &
                                                 " --SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on DT.id_traspaso=T.folio " &
                                                 " --where DT.LibrasFaltantes >0 and Formula = @formula and LibrasFaltantes like '%' + @libras + '%' and Lote like '%' + @lote + '%' ", conx)
                    comand.Parameters.AddWithValue("@formula", CmbFormulaFiltros.Text)
                    comand.Parameters.AddWithValue("@libras", TxtLibrasFiltros.Text)
                    ' All three filters apply with no date. A line needs an exact Formula and both
                    ' substrings, plus pounds above zero, in any of the three sources.
                    comand.Parameters.AddWithValue("@lote", txtLoteFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        idReproceso = lector.Item(0)
                        traspaso = lector.Item(7)
                        nombre_inventario = lector.Item(11)
                        fecha = lector.Item(14)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(fecha, "dd/MM/yyyy"), lector.Item(4), lector.Item(2), lector.Item(3), lector.Item(9), lector.Item(10), nombre_inventario)

                    End While
                    conx.Close()
                    End Using
                End If
            End If
        ElseIf referencia = "REPROCESO2" Then

            ' Checked means every REPROCESO2 variant also requires R.Fecha = @fecha.
            If ChkHabilitar.Checked = True Then

                ' Called before each query, as in the REPROCESO1 branches.
                formato_reproceso()

                ' The filled/empty tests work the same way as in REPROCESO1: only "" counts as
                ' empty.
                If CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text = "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    ' The whole search runs synchronously inside the click handler, so the form
                    ' does not respond until Open, the query and the loop have finished.
                    conx.Open()
                    ' SELECT * over reproceso, Detalle_PresentacionesProduccion and
                    ' Catalogo_Formulas returns R's columns first, then DPP's, then CF's. The
                    ' positions read below depend on that order and on each table's column list.
                    ' The inner joins leave out any reproceso row whose presentation or formula
                    ' has no match. 'REPROCESO 2' with a space is the Tipo_Reproceso value listed
                    ' here; it is compared in SQL and is separate from the referencia text
                    ' "REPROCESO2".
                    Dim comand As New SqlCommand(" select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion " &
                                                 " inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  " &
                                                 " where LibrasRestantes > 0 " &
                                                 " and Tipo_Reproceso = 'REPROCESO 2' AND R.Fecha = @fecha ", conx)
                    ' Fecha is qualified with R here, so only the reproceso row's date is
                    ' filtered, even if a joined table also has a Fecha column.
                    comand.Parameters.AddWithValue("@fecha", fecha_busqueda)
                    ' LibrasRestantes and Tipo_Reproceso have no table prefix. Each must exist in
                    ' only one of reproceso, Detalle_PresentacionesProduccion and
                    ' Catalogo_Formulas, or SQL Server rejects the statement as ambiguous.
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    ' For day D, every 'REPROCESO 2' record dated D with pounds left and a
                    ' matching presentation and formula row becomes one grid row.
                    While lector.Read

                        ' formula and lote are String. A NULL in column 6 or 9 fails the implicit
                        ' conversion and ends the loop with an exception.
                        formula = lector.Item(6)
                        lote = lector.Item(9)
                        ' "formula" is looked up by name. SqlDataReader tries an exact-case match
                        ' first, then a case-insensitive one, and uses the first column so named
                        ' in R, DPP, CF order. Column 12 must hold a date for the dd/MM/yyyy
                        ' display. The last cell is the literal "REPROCESO 2" where REPROCESO1
                        ' rows show the value from column 11.
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(lector.Item(12), "dd/MM/yyyy"), lector.Item(2), lector.Item("formula"), lector.Item(3), lector.Item(11), lector.Item(14), "REPROCESO 2")

                    End While
                    ' Closing the connection ends the reader, so this stays after the loop.
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text = "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' Formula is tested on DPP, not on Catalogo_Formulas, and must match the combo
                    ' text exactly.
                    Dim comand As New SqlCommand(" select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion " &
                                                 " inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  " &
                                                 " where LibrasRestantes > 0 " &
                                                 " and Tipo_Reproceso = 'REPROCESO 2' and R.Fecha = @fecha and DPP.Formula = @formula ", conx)
                    ' The filter tests DPP.Formula, while the grid cell shows the column found by
                    ' the name "formula". The filtered value and the displayed value can therefore
                    ' come from different tables.
                    comand.Parameters.AddWithValue("@fecha", fecha_busqueda)
                    comand.Parameters.AddWithValue("@formula", CmbFormulaFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        formula = lector.Item(6)
                        lote = lector.Item(9)
                        ' Only the fourth cell is fetched by name; the others are fetched by
                        ' position. If no column named formula remains, SqlDataReader throws an
                        ' IndexOutOfRangeException and the search stops at the first row.
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(lector.Item(12), "dd/MM/yyyy"), lector.Item(2), lector.Item("formula"), lector.Item(3), lector.Item(11), lector.Item(14), "REPROCESO 2")

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text = "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' This LIKE has no leading %, so the pounds filter is a prefix match on the
                    ' text form. "12" finds 12, 12.5 and 125 but not 312, unlike the REPROCESO1
                    ' branches, which match anywhere.
                    Dim comand As New SqlCommand(" select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion " &
                                                 " inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  " &
                                                 " where LibrasRestantes > 0 " &
                                                 " and Tipo_Reproceso = 'REPROCESO 2' and R.Fecha = @fecha and LibrasRestantes like @libras + '%' ", conx)
                    ' SQL Server's text form of a number always uses '.', so a pounds value typed
                    ' with a comma, such as 12,5, matches no record.
                    comand.Parameters.AddWithValue("@fecha", fecha_busqueda)
                    comand.Parameters.AddWithValue("@libras", TxtLibrasFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        formula = lector.Item(6)
                        lote = lector.Item(9)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(lector.Item(12), "dd/MM/yyyy"), lector.Item(2), lector.Item("formula"), lector.Item(3), lector.Item(11), lector.Item(14), "REPROCESO 2")

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text <> "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' Lote is a prefix match: "A1" finds lots starting with A1 but not one that
                    ' only contains it later. % and _ in the typed text still act as wildcards.
                    Dim comand As New SqlCommand(" select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion " &
                                                 " inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  " &
                                                 " where LibrasRestantes > 0 " &
                                                 " and Tipo_Reproceso = 'REPROCESO 2' and R.Fecha = @fecha and R.Lote like @lote + '%' ", conx)
                    ' R.Lote carries a table prefix, unlike Lote in the REPROCESO1 queries, so a
                    ' Lote column in a joined table does not make this test ambiguous.
                    comand.Parameters.AddWithValue("@fecha", fecha_busqueda)
                    comand.Parameters.AddWithValue("@lote", txtLoteFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        formula = lector.Item(6)
                        lote = lector.Item(9)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(lector.Item(12), "dd/MM/yyyy"), lector.Item(2), lector.Item("formula"), lector.Item(3), lector.Item(11), lector.Item(14), "REPROCESO 2")

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text = "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' Exact formula plus prefix match on pounds. The WHERE continues in the next
                    ' string piece, which starts with a space.
                    Dim comand As New SqlCommand(" select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion " &
                                                 " inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  " &
                                                 " where LibrasRestantes > 0 " &
                                                 " and Tipo_Reproceso = 'REPROCESO 2' and R.Fecha = @fecha and DPP.Formula = @formula " &
                                                 " and LibrasRestantes like @libras + '%' ", conx)
                    comand.Parameters.AddWithValue("@fecha", fecha_busqueda)
                    comand.Parameters.AddWithValue("@formula", CmbFormulaFiltros.Text)
                    ' For formula X and pounds 3 on day D, a record passes when DPP.Formula equals
                    ' X and its remaining-pounds text starts with 3, as with 3.5 or 30, but not
                    ' 13.
                    comand.Parameters.AddWithValue("@libras", TxtLibrasFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        formula = lector.Item(6)
                        lote = lector.Item(9)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(lector.Item(12), "dd/MM/yyyy"), lector.Item(2), lector.Item("formula"), lector.Item(3), lector.Item(11), lector.Item(14), "REPROCESO 2")

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text <> "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' Exact formula plus prefix match on R.Lote.
                    Dim comand As New SqlCommand(" select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion " &
                                                 " inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  " &
                                                 " where LibrasRestantes > 0 " &
                                                 " and Tipo_Reproceso = 'REPROCESO 2' and R.Fecha = @fecha and DPP.Formula = @formula " &
                                                 " and R.Lote like @lote + '%' ", conx)
                    comand.Parameters.AddWithValue("@fecha", fecha_busqueda)
                    comand.Parameters.AddWithValue("@formula", CmbFormulaFiltros.Text)
                    ' For formula X and lote B on day D, a record needs DPP.Formula equal to X and
                    ' an R.Lote that starts with B, such as B7, but not AB.
                    comand.Parameters.AddWithValue("@lote", txtLoteFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        formula = lector.Item(6)
                        lote = lector.Item(9)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(lector.Item(12), "dd/MM/yyyy"), lector.Item(2), lector.Item("formula"), lector.Item(3), lector.Item(11), lector.Item(14), "REPROCESO 2")

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text <> "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' This piece ends right after "@fecha"; the next piece's leading space is what
                    ' keeps "@fecha" and "and" from running together.
                    Dim comand As New SqlCommand(" select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion " &
                                                 " inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  " &
                                                 " where LibrasRestantes > 0 " &
                                                 " and Tipo_Reproceso = 'REPROCESO 2' and R.Fecha = @fecha" &
                                                 " and LibrasRestantes like @libras + '%'  and R.Lote like @lote + '%' ", conx)
                    comand.Parameters.AddWithValue("@fecha", fecha_busqueda)
                    comand.Parameters.AddWithValue("@libras", TxtLibrasFiltros.Text)
                    ' With pounds 2 and lote C on day D, a record with 25 pounds in lot C4 passes.
                    ' One with 125 pounds does not, since both tests are anchored at the start.
                    comand.Parameters.AddWithValue("@lote", txtLoteFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        formula = lector.Item(6)
                        lote = lector.Item(9)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(lector.Item(12), "dd/MM/yyyy"), lector.Item(2), lector.Item("formula"), lector.Item(3), lector.Item(11), lector.Item(14), "REPROCESO 2")

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text <> "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' The narrowest REPROCESO2 variant: date, exact formula, and prefix matches on
                    ' pounds and lote.
                    Dim comand As New SqlCommand(" select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion " &
                                                 " inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  " &
                                                 " where LibrasRestantes > 0 " &
                                                 " and Tipo_Reproceso = 'REPROCESO 2' and R.Fecha = @fecha and DPP.Formula = @formula " &
                                                 " and LibrasRestantes like @libras + '%' and R.Lote like @lote + '%' ", conx)
                    comand.Parameters.AddWithValue("@fecha", fecha_busqueda)
                    comand.Parameters.AddWithValue("@formula", CmbFormulaFiltros.Text)
                    comand.Parameters.AddWithValue("@libras", TxtLibrasFiltros.Text)
                    ' For day D, formula X, pounds 1 and lote A, a record needs R.Fecha equal to
                    ' D, DPP.Formula equal to X, pounds text starting with 1 and R.Lote starting
                    ' with A, besides the type and pounds above zero.
                    comand.Parameters.AddWithValue("@lote", txtLoteFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        formula = lector.Item(6)
                        lote = lector.Item(9)
                        ' Every REPROCESO2 branch adds rows with this same cell list, ending in
                        ' the fixed text, so a change to the grid's columns has to be repeated in
                        ' all sixteen copies.
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(lector.Item(12), "dd/MM/yyyy"), lector.Item(2), lector.Item("formula"), lector.Item(3), lector.Item(11), lector.Item(14), "REPROCESO 2")

                    End While
                    conx.Close()
                    End Using
                End If
            ElseIf ChkHabilitar.Checked = False Then

                ' Unchecked: the same eight REPROCESO2 combinations without R.Fecha, so records
                ' from every date with pounds left are listed.
                formato_reproceso()

                If CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text = "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' Only LibrasRestantes > 0 and the type limit the rows here, so every open
                    ' 'REPROCESO 2' record is returned.
                    Dim comand As New SqlCommand(" select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion " &
                                 " inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  " &
                                 " where LibrasRestantes > 0 " &
                                 " and Tipo_Reproceso = 'REPROCESO 2' ", conx)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        formula = lector.Item(6)
                        lote = lector.Item(9)
                        ' With no date limit, records of every day share the grid, and the date
                        ' cell taken from column 12 is what tells them apart.
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(lector.Item(12), "dd/MM/yyyy"), lector.Item(2), lector.Item("formula"), lector.Item(3), lector.Item(11), lector.Item(14), "REPROCESO 2")

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text = "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    Dim comand As New SqlCommand(" select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion " &
                                                 " inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  " &
                                                 " where LibrasRestantes > 0 " &
                                                 " and Tipo_Reproceso = 'REPROCESO 2' and DPP.Formula = @formula ", conx)
                    ' For formula X, records of every day whose DPP.Formula equals X are listed.
                    ' Under a case-insensitive collation, x matches as well.
                    comand.Parameters.AddWithValue("@formula", CmbFormulaFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        formula = lector.Item(6)
                        lote = lector.Item(9)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(lector.Item(12), "dd/MM/yyyy"), lector.Item(2), lector.Item("formula"), lector.Item(3), lector.Item(11), lector.Item(14), "REPROCESO 2")

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text = "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' Prefix match on pounds over all dates; "1" alone matches every amount whose
                    ' text starts with 1.
                    Dim comand As New SqlCommand(" select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion " &
                                                 " inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  " &
                                                 " where LibrasRestantes > 0 " &
                                                 " and Tipo_Reproceso = 'REPROCESO 2' and LibrasRestantes like @libras + '%' ", conx)
                    ' Pounds above zero are also required, so typing 0 finds only amounts below 1
                    ' whose text starts with 0, such as 0.75.
                    comand.Parameters.AddWithValue("@libras", TxtLibrasFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        formula = lector.Item(6)
                        lote = lector.Item(9)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(lector.Item(12), "dd/MM/yyyy"), lector.Item(2), lector.Item("formula"), lector.Item(3), lector.Item(11), lector.Item(14), "REPROCESO 2")

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text <> "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' Prefix match on R.Lote over all dates.
                    Dim comand As New SqlCommand(" select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion " &
                                                 " inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  " &
                                                 " where LibrasRestantes > 0 " &
                                                 " and Tipo_Reproceso = 'REPROCESO 2' and R.Lote like @lote + '%' ", conx)
                    ' Starting the typed lote with % turns this prefix test into a match anywhere,
                    ' so %A1 finds XA1 as well as A1.
                    comand.Parameters.AddWithValue("@lote", txtLoteFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        formula = lector.Item(6)
                        lote = lector.Item(9)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(lector.Item(12), "dd/MM/yyyy"), lector.Item(2), lector.Item("formula"), lector.Item(3), lector.Item(11), lector.Item(14), "REPROCESO 2")

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text = "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    Dim comand As New SqlCommand(" select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion " &
                                                 " inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  " &
                                                 " where LibrasRestantes > 0 " &
                                                 " and Tipo_Reproceso = 'REPROCESO 2' and DPP.Formula = @formula " &
                                                 " and LibrasRestantes like @libras + '%' ", conx)
                    comand.Parameters.AddWithValue("@formula", CmbFormulaFiltros.Text)
                    ' For formula X and pounds 6 with no date, records of any day pass when
                    ' DPP.Formula equals X and the pounds text starts with 6, as with 6.25 or 60,
                    ' but not 16.
                    comand.Parameters.AddWithValue("@libras", TxtLibrasFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        formula = lector.Item(6)
                        lote = lector.Item(9)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(lector.Item(12), "dd/MM/yyyy"), lector.Item(2), lector.Item("formula"), lector.Item(3), lector.Item(11), lector.Item(14), "REPROCESO 2")

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text <> "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    Dim comand As New SqlCommand(" select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion " &
                                                 " inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  " &
                                                 " where LibrasRestantes > 0 " &
                                                 " and Tipo_Reproceso = 'REPROCESO 2' and DPP.Formula = @formula " &
                                                 " and R.Lote like @lote + '%' ", conx)
                    comand.Parameters.AddWithValue("@formula", CmbFormulaFiltros.Text)
                    ' For formula X and lote L2 with no date, any day's record passes when
                    ' DPP.Formula equals X and R.Lote starts with L2, as in L2 or L20.
                    comand.Parameters.AddWithValue("@lote", txtLoteFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        formula = lector.Item(6)
                        lote = lector.Item(9)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(lector.Item(12), "dd/MM/yyyy"), lector.Item(2), lector.Item("formula"), lector.Item(3), lector.Item(11), lector.Item(14), "REPROCESO 2")

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text <> "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' The type literal piece ends without a space; the following piece's leading
                    ' space keeps "'REPROCESO 2'" and "and" apart.
                    Dim comand As New SqlCommand(" select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion " &
                                                 " inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  " &
                                                 " where LibrasRestantes > 0 " &
                                                 " and Tipo_Reproceso = 'REPROCESO 2'" &
                                                 " and LibrasRestantes like @libras + '%'  and R.Lote like @lote + '%' ", conx)
                    comand.Parameters.AddWithValue("@libras", TxtLibrasFiltros.Text)
                    ' An underscore in either box stands for exactly one character, so lote A_1
                    ' matches lots that begin with A01 or AB1.
                    comand.Parameters.AddWithValue("@lote", txtLoteFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        formula = lector.Item(6)
                        lote = lector.Item(9)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(lector.Item(12), "dd/MM/yyyy"), lector.Item(2), lector.Item("formula"), lector.Item(3), lector.Item(11), lector.Item(14), "REPROCESO 2")

                    End While
                    conx.Close()
                    End Using
                ElseIf CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text <> "" Then
                    Using conx As New SqlConnection
                    conx.ConnectionString = conection

                    conx.Open()
                    ' All three filters without a date: exact formula, prefix pounds, prefix lote.
                    Dim comand As New SqlCommand(" select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion " &
                                                 " inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  " &
                                                 " where LibrasRestantes > 0 " &
                                                 " and Tipo_Reproceso = 'REPROCESO 2' and DPP.Formula = @formula " &
                                                 " and LibrasRestantes like @libras + '%' and R.Lote like @lote + '%' ", conx)
                    comand.Parameters.AddWithValue("@formula", CmbFormulaFiltros.Text)
                    comand.Parameters.AddWithValue("@libras", TxtLibrasFiltros.Text)
                    ' All three filters apply with no date: an exact DPP.Formula, a pounds text
                    ' starting with the typed value and an R.Lote starting with the typed lote, on
                    ' top of the type and pounds above zero.
                    comand.Parameters.AddWithValue("@lote", txtLoteFiltros.Text)
                    Dim lector As SqlDataReader
                    lector = comand.ExecuteReader

                    While lector.Read

                        formula = lector.Item(6)
                        lote = lector.Item(9)
                        Datos_Reproceso.Rows.Add(lector.Item(0), Format(lector.Item(12), "dd/MM/yyyy"), lector.Item(2), lector.Item("formula"), lector.Item(3), lector.Item(11), lector.Item(14), "REPROCESO 2")

                    End While
                    conx.Close()
                    End Using
                End If

            End If

        End If

    End Sub

End Class
