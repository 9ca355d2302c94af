' Builds Excel reports of the ingredients and materials used on one production day, picking the
' layout from the shared Modulo.Reporte value that Load also reads to set the form's titles.
' BtnAceptar_Click starts a new Excel instance, runs parameterized SQL Server queries keyed by
' Modulo.folio, and writes the sheet from top to bottom while a running row counter, filas, marks
' where the next block starts. In the INGREDIENTESPRODUCCIONXDIA report, each section lists its
' source rows and then a summary built in two DataTables that add up pounds, kilos and piece
' counts by name. The BIT 71 report writes one consumption block per formula and then sends Ctrl+P
' to Excel. Modulo.Reporte must be set before the form is shown, and FormClosing clears it again.
Imports Microsoft.Office.Interop

Public Class FrmReporteMaterialesIngredientes

    ''' <summary>
    ''' Shows the production-day lookup form modally, so this handler returns only after that form
    ''' closes; no result is read from it here, and the report later takes its keys from
    ''' Modulo.folio and Modulo.Fecha.
    ''' </summary>
    Private Sub BtnConsMaterial_Click(sender As Object, e As EventArgs) Handles BtnConsMaterial.Click
        FrmConsultaProduccionDiaria.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds the selected report in a fresh Excel instance. For INGREDIENTESPRODUCCIONXDIA the
    ''' order is: header, then for each section a detail table written row by row while that
    ''' section's reader is read, followed by a summary of the aggregated DataTables written as
    ''' column arrays. filas is advanced after every written row and moved past each summary, so
    ''' sections never overlap.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        ' Only whether TxtLote is empty is tested; its text is not used in any query. The queries
        ' take the production folio from Modulo.folio and the date from Modulo.Fecha, so those
        ' must already hold the chosen day when Aceptar is pressed.
        If TxtLote.Text <> "" Then
            Dim filas As Integer = 6
            Dim columnas As Integer = 7
            Dim enva As Decimal = 0
            Dim piezas As Decimal = 0
            Dim productoSel As String = ""
            Dim filaprod As Integer = 0
            Dim ajuste As Decimal = 0
            Dim No_Batch As Decimal = 0
            Dim LibrasBatch As Decimal = 0
            Dim folio As String = ""
            Dim IdPresentacion As Integer = 0
            Dim Piezas1 As Decimal = 0
            Dim PiezasT As Decimal = 0
            Dim IdDetPres As Integer = 0
            Dim Id_Formula As Integer = 0
            Dim NoBatch As Decimal = 0
            Dim IdLot As Decimal = 0
            Dim IdPresProd As Integer = 0
            Dim IdFaja As Integer = 0
            Dim Formula As String = ""
            Dim IdRecibaProc As Integer = 0
            Dim IdPresProced As Integer = 0
            Dim Faja As String = ""
            Dim Producto1 As String = ""
            Dim LibrasT As Decimal = 0
            Dim i As Integer = 1
            Dim j As Integer = 0
            Dim viene As String = "NO"


            ' Any Modulo.Reporte other than the two handled values falls through both branches, so
            ' the button then does nothing and no Excel instance is started.
            If Modulo.Reporte = "INGREDIENTESPRODUCCIONXDIA" Then
                Dim xlApp As New Excel.Application
                ' Excel is visible while the sheet is filled, but Interactive = False blocks
                ' keyboard and mouse input and the wait cursor signals the build; both are
                ' restored at the end of this branch, after the last section is written.
                xlApp.Visible = True
                xlApp.WindowState = Excel.XlWindowState.xlMinimized
                xlApp.WindowState = Excel.XlWindowState.xlMaximized
                xlApp.Cursor = Excel.XlMousePointer.xlWait
                xlApp.Interactive = False
                ' Workbooks.Add creates the workbook with its default sheets and Worksheets.Add
                ' inserts one more, which becomes the active sheet; hoja is the only sheet this
                ' branch writes to.
                Dim libro As Excel.Workbook = xlApp.Workbooks.Add()
                Dim hoja As Excel.Worksheet
                hoja = libro.Worksheets.Add()
                ' Makes the new workbook's window the active Excel window before the sheet is
                ' filled.
                For Each window As Excel.Window In xlApp.Windows
                    window.Activate()
                Next
                Dim Producto As String = ""
                Dim Ingrediente As String = ""
                Dim LibrasIngred As Decimal = 0
                Dim PiezasIngred As Integer = 0
                Dim Lote As String = ""
                Dim OT As Integer = 0
                Dim Codigo As String = ""
                Dim CodigoResid As String = ""
                Dim DescripResid As String = ""
                Dim CodigoProd As String = ""
                Dim IdResiduo As Integer = 0
                Dim Turno As String = CStr(0)
                Dim IdTurno As Integer = 0
                Dim Libras As Decimal = 0
                Dim Kilos As Decimal = 0
                Dim CantidadResid As Decimal = 0
                Dim IdEnv As Integer = 0
                Dim KilosPiezas As Decimal = 0
                Dim Producto3 As String = ""
                Dim IdPresEnv As Integer = 0
                'Encabezado
                Modulo.Encabezado_SGCI_Anexos(hoja, "MATERIALES E INGREDIENTES", 2, "INGREDIENTES Y MATERIALES UTILIZADOS" & Chr(10) & "POR DÍA EN PRODUCCIÓN", "Área: Producción", 1, 1, 64, 32)
                ' Rows 4 and 5 are resized after the header call, so this height overrides
                ' whatever the header routine set for them.
                hoja.Range(hoja.Cells(4, 1), hoja.Cells(5, 1)).Rows.RowHeight = 20
                hoja.Range("B9:B9").Value = "Fecha de Producción:"
                hoja.Range("B9:C9").Cells.Font.Bold = True
                hoja.Range("B9:C9").Merge()
                ' Modulo.Fecha is formatted as year-month-day text before it reaches the cell, so
                ' what is written does not depend on the machine's regional date settings.
                hoja.Cells(9, 4) = Format(Modulo.Fecha, "yyyy-MM-dd")
                'fin
                filas = 10
                ' Each section opens with a title merged across columns B to M, the full width
                ' used by every table below; filas stays on the title row until the column headers
                ' follow.
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Merge()
                hoja.Cells(filas, 2) = "Envasado"
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Font.Bold = True
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Font.Size = 13
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                filas += 1
                ' Detail layout of the envasado table: code in B:C, description merged across D:H,
                ' batch in I, mixed pounds in J, adjustment in K, pieces in L and pounds from
                ' pieces in M; the row writes inside the loop below use these same columns.
                hoja.Range("B" & filas & ":" & "C" & filas).Merge()
                hoja.Cells(filas, 2) = "Código"
                hoja.Cells(filas, 4) = "Presentación"
                hoja.Range(hoja.Cells(filas, 4), hoja.Cells(filas, 8)).Merge()
                hoja.Cells(filas, 9) = "Lote"
                hoja.Cells(filas, 10) = "Mezclado (Lb)"
                hoja.Cells(filas, 10).Font.Size = 10
                hoja.Cells(filas, 11) = "Ajuste (Lb)"
                hoja.Cells(filas, 12) = "Piezas"
                hoja.Cells(filas, 13) = "Libras (Pzas)"
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Font.Bold = True 'Poner en negrita 
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                filas += 1
                '--------------------------------------------------------------------------------------------
                Dim tabla As New DataTable 'Tabla de Productos de Consumo
                ' tabla collects ingredients (Nombre, Libras, Kilos) and tabla1 collects materials
                ' (Nombre, Cantidad). Both work like dictionaries keyed by Nombre: a name is
                ' searched linearly and either its totals are increased or a new row is appended,
                ' so each name appears once and rows keep first-seen order. The same two tables
                ' are cleared and reused for every section.
                Dim tabla1 As New DataTable 'Tabla de Materiales

                ' Nombre gets no DataType, so it defaults to a String column.
                Dim col As New DataColumn 'Columna 1
                col.ColumnName = "Nombre"
                tabla.Columns.Add(col)

                col = New DataColumn 'Columna 1
                col.ColumnName = "Nombre"
                tabla1.Columns.Add(col)

                col = New DataColumn 'Columna 2
                ' Libras and Kilos are Decimal columns so that Field(Of Decimal) can read them
                ' back when totals are increased; on a String column that typed read would throw
                ' an invalid cast.
                col.DataType = Type.GetType("System.Decimal")
                col.ColumnName = "Libras"
                tabla.Columns.Add(col)

                col = New DataColumn 'Columna 3
                col.DataType = Type.GetType("System.Decimal")
                col.ColumnName = "Kilos"
                tabla.Columns.Add(col)

                col = New DataColumn 'Columna 2
                col.DataType = Type.GetType("System.Decimal")
                col.ColumnName = "Cantidad"
                tabla1.Columns.Add(col)

                ' cn2 stays open for the whole envasado loop because dr2 is read row by row while
                ' the nested queries run; it is closed only after the last presentation is
                ' written.
                Dim cn2 As New SqlClient.SqlConnection() 'Variable de Conexion
                cn2.ConnectionString = Modulo.conection
                cn2.Open()
                ' Returns one row per presentation and batch of the folio. Piezas sums
                ' PiezasEnviadas over the piece-detail rows, and the inner joins drop any
                ' presentation with no piece rows or no catalogue entry. Libras_Piezas multiplies
                ' the catalogue Cantidad by those pieces: with Id_UnidadMedida 5 it is also
                ' divided by 16 (Cantidad 8 and 100 pieces give 800 / 16 = 50), with 1002 it is
                ' left as is (Cantidad 2 and 100 pieces give 200), and with any other unit the
                ' CASE yields NULL.
                Dim cmd2 As New SqlClient.SqlCommand("select DP_Pro.Codigo_Presentacion, DP_Pro.Presentacion, DP_Pro.No_Batch, DP_Pro.Libras_Batch, DP_Pro.AjusteAguacate,sum(PiezasEnviadas)Piezas, " &
                                                         "case when CP.Id_UnidadMedida=5 then (CP.Cantidad * SUM(PiezasEnviadas)/16) when CP.Id_UnidadMedida=1002 then (CP.Cantidad * SUM(PiezasEnviadas)) end as Libras_Piezas " &
                                                                "from Produccion P " &
                                                                "inner join Detalle_PresentacionesProduccion DP_Pro on DP_Pro.Id_Produccion=P.Folio_Produccion " &
                                                                "inner join Detalle_PresentacionesPiezas DP_Pza on DP_Pza.Id_PresentacionProduccion=DP_Pro.Id_DetallePresentacionProduccion " &
                                                                "inner join Catalogo_Presentaciones CP on CP.Codigo_Presentacion=DP_Pro.Codigo_Presentacion " &
                                                                "where P.Folio_Produccion= @folio group by DP_Pro.Codigo_Presentacion,DP_Pro.Presentacion,No_Batch,Libras_Batch,CP.Cantidad,CP.Id_UnidadMedida,AjusteAguacate", cn2)
                ' AddWithValue infers the parameter type from the runtime value of Modulo.folio,
                ' so the folio must hold a value SQL Server can compare with Folio_Produccion.
                cmd2.Parameters.AddWithValue("@folio", Modulo.folio)
                Dim dr2 As SqlClient.SqlDataReader = cmd2.ExecuteReader()
                ' For each presentation row, the three nested queries below add its products,
                ' materials and avocado share to tabla and tabla1 before the row itself is written
                ' to the sheet; dr2 is not advanced until then, so its fields still describe the
                ' current presentation.
                While dr2.Read
                    ' These shared Modulo fields carry the current presentation's keys into the
                    ' nested queries and are overwritten on every row; after the report they hold
                    ' the values of the last row read.
                    Modulo.codigopresentacion = dr2("Codigo_Presentacion")
                    Modulo.lote = dr2("No_Batch")
                    Modulo.Presentacion = dr2("Presentacion")

                    ' Each nested query opens its own connection instead of reusing cn2, which is
                    ' still busy with dr2; a SqlConnection cannot start another command while a
                    ' reader on it is open, unless multiple active result sets are enabled.
                    Dim cn As New SqlClient.SqlConnection() 'Variable de Conexion
                    cn.ConnectionString = Modulo.conection
                    cn.Open()
                    ' Kilos is computed in SQL as Libras_Proceso times 0.4536, so 250 lb becomes
                    ' 113.4 kg, and is summed into tabla alongside the pounds.
                    Dim cmd As New SqlClient.SqlCommand("select *,(Libras_Proceso*0.4536)as Kilos from Lotificacion_Productos where id_batch=@lote and Id_Presentacion=@codigo", cn)
                    cmd.Parameters.AddWithValue("@lote", Modulo.lote)
                    cmd.Parameters.AddWithValue("@codigo", Modulo.codigopresentacion)
                    Dim dr As SqlClient.SqlDataReader = cmd.ExecuteReader()
                    While dr.Read
                        Dim encontrado As Boolean
                        ' Linear search of tabla by name: encontrado ends True at the first exact
                        ' match, or False once the last row has been checked without one. On the
                        ' very first product tabla is empty, the loop body does not run, and the
                        ' flag is still False, so that product becomes a new row.
                        For Each row As DataRow In tabla.Rows
                            If row("Nombre").ToString = dr("Producto") Then
                                ' A repeated product adds its pounds and kilos to the existing
                                ' totals: two rows of 100 lb for the same name end as one row of
                                ' 200 lb and 90.72 kg.
                                row.SetField("Libras", row.Field(Of Decimal)("Libras") + dr("Libras_Proceso"))
                                row.SetField("Kilos", row.Field(Of Decimal)("Kilos") + dr("Kilos"))
                                encontrado = True
                                Exit For
                            Else
                                encontrado = False
                            End If
                        Next
                        If encontrado = False Then
                            Dim row As DataRow = tabla.NewRow()
                            row("Nombre") = dr("Producto")
                            row("Libras") = dr("Libras_Proceso")
                            row("Kilos") = dr("Kilos")
                            tabla.Rows.Add(row)
                        End If
                    End While
                    ' Closing cn releases the connection before the next nested query opens
                    ' another; dr is not closed separately and ends with its connection.
                    cn.Close()
                    Dim cn1 As New SqlClient.SqlConnection() 'Variable de Conexion
                    cn1.ConnectionString = Modulo.conection
                    cn1.Open()
                    ' Materials of the same batch and presentation are summed by name into tabla1
                    ' from Cantidad_Necesaria, the same way the products were summed into tabla.
                    Dim cmd1 As New SqlClient.SqlCommand("select * from lotificacion_Materiales where id_batch=@lote and Id_Presentacion=@codigo", cn1)
                    cmd1.Parameters.AddWithValue("@lote", Modulo.lote)
                    cmd1.Parameters.AddWithValue("@codigo", Modulo.codigopresentacion)
                    Dim dr1 As SqlClient.SqlDataReader = cmd1.ExecuteReader()
                    While dr1.Read
                        Dim encontrado As Boolean
                        For Each row As DataRow In tabla1.Rows
                            ' Materials are matched by exact name text, so a material whose name
                            ' differs in any character becomes a separate row.
                            If row("Nombre").ToString = dr1("Producto") Then
                                row.SetField("Cantidad", row.Field(Of Decimal)("Cantidad") + dr1("Cantidad_Necesaria"))
                                encontrado = True
                                Exit For
                            Else
                                encontrado = False
                            End If
                        Next
                        If encontrado = False Then
                            Dim row As DataRow = tabla1.NewRow()
                            row("Nombre") = dr1("Producto")
                            row("Cantidad") = dr1("Cantidad_Necesaria")
                            tabla1.Rows.Add(row)
                        End If
                    End While
                    cn1.Close()
                    'Aguacate
                    Dim cn3 As New SqlClient.SqlConnection() 'Variable de Conexion
                    cn3.ConnectionString = Modulo.conection
                    cn3.Open()
                    ' Reads the presentation's formula lines, joined through CP.Id_Paquete, whose
                    ' product name contains AGUACATE; lines with any other name take no part in
                    ' this step. The left join keeps formula lines without a catalogue product,
                    ' but their NULL name cannot pass the LIKE filter.
                    Dim cmd3 As New SqlClient.SqlCommand("select Nombre_Producto, Cantidad_Producto from catalogo_Presentaciones CP " &
                                                         "inner join Detalle_Formulas DF on DF.id_Formula=CP.Id_Paquete  left join Catalogo_Productos CPr on Cpr.id_Producto=DF.Id_Producto " &
                                                         "where CP.codigo_Presentacion=@codigo AND Nombre_Producto LIKE '%AGUACATE%' order by Nombre_Producto", cn3)
                    cmd3.Parameters.AddWithValue("@codigo", Modulo.codigopresentacion)
                    Dim dr3 As SqlClient.SqlDataReader = cmd3.ExecuteReader()
                    While dr3.Read
                        Dim encontrado As Boolean
                        For Each row As DataRow In tabla.Rows
                            If row("Nombre").ToString = dr3("Nombre_Producto") Then
                                ' Avocado pounds are the line's percentage of the batch plus the
                                ' batch's avocado adjustment, read from dr2, which still points at
                                ' the current presentation. With Libras_Batch 500,
                                ' Cantidad_Producto 80 and AjusteAguacate 10: 500 × 80 / 100 + 10
                                ' = 410 lb, and 410 × 0.4536 = 185.976 kg. The adjustment is added
                                ' once per matching formula line, so two AGUACATE lines add it
                                ' twice.
                                row.SetField("Libras", row.Field(Of Decimal)("Libras") + ((dr2("Libras_Batch") * dr3("Cantidad_Producto")) / 100) + dr2("AjusteAguacate"))
                                row.SetField("Kilos", row.Field(Of Decimal)("Kilos") + ((((dr2("Libras_Batch") * dr3("Cantidad_Producto")) / 100) + dr2("AjusteAguacate")) * 0.4536))
                                encontrado = True
                                Exit For
                            Else
                                encontrado = False
                            End If
                        Next
                        If encontrado = False Then
                            Dim row As DataRow = tabla.NewRow()
                            row("Nombre") = dr3("Nombre_Producto")
                            ' The new-row branch repeats the formula of the update branch above,
                            ' so a change to the avocado calculation has to be made in all four
                            ' expressions.
                            row("Libras") = (((dr2("Libras_Batch") * dr3("Cantidad_Producto")) / 100) + dr2("AjusteAguacate"))
                            row("Kilos") = (((((dr2("Libras_Batch") * dr3("Cantidad_Producto")) / 100) + dr2("AjusteAguacate")) * 0.4536))
                            tabla.Rows.Add(row)
                        End If
                    End While
                    cn3.Close()

                    'Pasar a hoja--------------------------------------------------------------------------------
                    hoja.Range("B" & filas & ":" & "C" & filas).Merge()
                    ' The presentation's row is written only after its ingredients and materials
                    ' have been aggregated; its values come from the shared Modulo fields and from
                    ' dr2, in the column layout of the header row.
                    hoja.Cells(filas, 2) = Modulo.codigopresentacion
                    hoja.Cells(filas, 4) = Modulo.Presentacion
                    hoja.Range(hoja.Cells(filas, 4), hoja.Cells(filas, 8)).Merge()
                    hoja.Cells(filas, 9) = dr2("No_Batch")
                    hoja.Cells(filas, 10) = dr2("Libras_Batch")
                    hoja.Cells(filas, 11) = dr2("AjusteAguacate")
                    hoja.Cells(filas, 12) = dr2("Piezas")
                    hoja.Cells(filas, 13) = dr2("Libras_Piezas")
                    hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).WrapText = True
                    filas += 1
                End While
                ' Once dr2 runs out every presentation has a row; filas then points at the row
                ' after the last one written, and the increment that follows leaves one blank row
                ' before the summary headers.
                cn2.Close()
                filas += 1
                ' Summary header: ingredients from tabla go to B with pounds and kilos in G and H,
                ' while materials from tabla1 go to J with their quantities in M, both blocks
                ' starting on the same row.
                hoja.Cells(filas, 2) = "Ingrediente"
                hoja.Cells(filas, 7) = "Libras"
                hoja.Cells(filas, 8) = "Kilos"
                hoja.Cells(filas, 10) = "Producto"
                hoja.Cells(filas, 13) = "Piezas"
                hoja.Range("B" & filas & ":" & "M" & filas).Font.Bold = True
                filas += 1
                'PASAR LA TABLA A LA HOJA
                Dim Rows As Integer
                Dim Rows1 As Integer
                Dim Rows2 As Integer
                ' Rows is the last index of tabla (count minus one) and is kept in Rows1, so the
                ' height of this block can be compared with tabla1's after Rows is reused for the
                ' materials.
                Rows = tabla.Rows.Count - 1
                Rows1 = Rows
                ' The bounds given are upper bounds, so the array is Rows+1 by 1, the same height
                ' as the target range. With an empty table Rows is -1, the array has no rows, and
                ' nothing is written to the sheet.
                Dim valores(,) As String = New String(Rows, 0) {}
                ' Copying the values into a two-dimensional array lets each block go to Excel in
                ' one Range assignment instead of one cell write per value.
                For k As Integer = 0 To Rows
                    valores(k, 0) = tabla.Rows(k).Item(0)
                Next
                ' valores1 has two columns, Libras and Kilos, matching the two-column target G:H;
                ' the Decimal totals are converted to Double on the way.
                Dim valores1(,) As Double = New Double(Rows, 1) {}
                For k As Integer = 0 To Rows
                    valores1(k, 0) = tabla.Rows(k).Item("Libras")
                    valores1(k, 1) = tabla.Rows(k).Item("Kilos")
                Next
                ' The guard skips the write for an empty table, where the range expression would
                ' otherwise run from filas back to filas - 1.
                If Rows >= 0 Then
                    hoja.Range("B" & filas & ":" & "B" & filas + Rows).Value = valores
                    hoja.Range("G" & filas & ":" & "H" & filas + Rows).Value = valores1
                End If
                'Reordenar Nombres
                Rows = tabla1.Rows.Count - 1
                ' The same copy for tabla1: names go to column J and Cantidad to column M, with
                ' Rows2 holding its last index.
                Rows2 = Rows
                Dim valores2(,) As String = New String(Rows, 0) {}
                For k As Integer = 0 To Rows
                    valores2(k, 0) = tabla1.Rows(k).Item(0)
                Next
                Dim valores3(,) As Double = New Double(Rows, 0) {}
                For k As Integer = 0 To Rows
                    valores3(k, 0) = tabla1.Rows(k).Item("Cantidad")
                Next
                If Rows >= 0 Then
                    hoja.Range("J" & filas & ":" & "J" & filas + Rows).Value = valores2
                    hoja.Range("M" & filas & ":" & "M" & filas + Rows).Value = valores3
                End If
                ' filas skips past the taller of the two blocks plus a gap. With 4 ingredients
                ' (Rows1 = 3) and 6 materials (Rows2 = 5) it moves ahead by 5 + 3 = 8: the last
                ' material sits at filas + 5, so two blank rows precede the next section's title.
                ' With both tables empty (-1 each) it still moves by 2.
                If Rows1 < Rows2 Then
                    filas = filas + Rows2 + 3
                Else
                    filas = filas + Rows1 + 3
                End If
                'Reproceso
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Merge()
                hoja.Cells(filas, 2) = "Reproceso enviado a cámaras"
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Font.Bold = True
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Font.Size = 13
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                filas += 1
                hoja.Range("B" & filas & ":" & "C" & filas).Merge()
                hoja.Cells(filas, 2) = "Código"
                hoja.Cells(filas, 4) = "Presentación"
                hoja.Range(hoja.Cells(filas, 4), hoja.Cells(filas, 8)).Merge()
                hoja.Cells(filas, 9) = "Lote"
                hoja.Cells(filas, 10) = "Motivo del Reproceso"
                hoja.Range("J" & filas & ":" & "K" & filas).Merge()
                hoja.Cells(filas, 12) = "Piezas"
                hoja.Cells(filas, 13) = "Libras (Pzas)"
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Font.Bold = True 'Poner en negrita 
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                filas += 1
                ' Clear empties the rows but keeps the columns, so the reprocess summary counts
                ' only reprocess records; the envasado totals already on the sheet are unaffected.
                tabla1.Clear()
                tabla.Clear()
                Dim cn10 As New SqlClient.SqlConnection() 'Variable de Conexion
                cn10.ConnectionString = Modulo.conection
                cn10.Open()
                ' Reprocess records of origin PRODUCCION and type REPROCESO ENV. A CAMARAS, summed
                ' per presentation, batch, observation and product. Records whose Presentacion is
                ' 'NA' are matched by Id_PresentacionProduccion equal to the folio itself and get
                ' the fixed CASE description; the others are matched through their production
                ' presentation's Id_Produccion. id_ProductoReproceso is the record's Id_Producto
                ' when that product is an 'M. ENVASADO' material of a presentation whose
                ' Presentacion equals R.Presentacion, otherwise 0.
                Dim cmd10 As New SqlClient.SqlCommand("SELECT R.Presentacion, " &
                                                      "CASE WHEN R.Presentacion='NA' THEN 'AVOCADO PULP 100 %' WHEN R.Presentacion IS NOT NULL AND R.Presentacion<>'NA' THEN DPP.Presentacion ELSE '-' END AS Presentacion, " &
                                                      "R.Lote,Observaciones,SUM(Piezas)Piezas,SUM(LibrasTotal)LibrasTotal,id_Producto,Producto, " &
                                                      "isnull((select Id_Producto from Catalogo_Presentaciones CP left join Detalle_Presentaciones DP on CP.Id_Presentacion=DP.Id_Presentacion where cp.Presentacion=R.Presentacion and tipo_Material='M. ENVASADO' and dp.id_producto=r.Id_Producto),0)id_ProductoReproceso " &
                                                      "FROM Reproceso R left join Detalle_PresentacionesProduccion DPP on DPP.Id_DetallePresentacionProduccion=R.Id_PresentacionProduccion " &
                                                      "WHERE OrigenReproceso='PRODUCCION' and R.Tipo_Reproceso='REPROCESO ENV. A CAMARAS' and ((DPP.Id_Produccion= @folio and R.Presentacion<>'NA') or (R.Id_PresentacionProduccion=@folio and R.Presentacion='NA')) " &
                                                      "GROUP BY R.Presentacion,DPP.Presentacion,R.Lote,Observaciones,Id_Producto,Producto", cn10)
                cmd10.Parameters.AddWithValue("@folio", Modulo.folio)
                Dim dr10 As SqlClient.SqlDataReader = cmd10.ExecuteReader()
                ' Each reprocess group adds its materials to tabla1 and its formula ingredients to
                ' tabla, and then gets its own detail row.
                While dr10.Read
                    ' The query returns two columns named Presentacion: R.Presentacion and the
                    ' CASE result. A read by name returns only the first of them, so the
                    ' description written to the sheet is read by ordinal from the CASE column.
                    Modulo.codigopresentacion = dr10("Presentacion")
                    Modulo.Presentacion = dr10(1)
                    'Consulta materiales para reproceso
                    If dr10("id_ProductoReproceso") = 0 Then
                        'Materiales de Envasado(todos los productos del Reproceso de la misma Presentación)    
                        Dim encontrado As Boolean
                        ' Reached when id_ProductoReproceso is 0: the reprocess product itself is
                        ' counted as a material, adding the group's Piezas under its Producto
                        ' name, so two groups of 30 and 45 pieces of the same product end as 75.
                        For Each row As DataRow In tabla1.Rows
                            If row("Nombre").ToString = dr10("Producto") Then
                                row.SetField("Cantidad", row.Field(Of Decimal)("Cantidad") + dr10("Piezas"))
                                encontrado = True
                                Exit For
                            Else
                                encontrado = False
                            End If
                        Next
                        If encontrado = False Then
                            Dim row As DataRow = tabla1.NewRow()
                            row("Nombre") = dr10("Producto")
                            row("Cantidad") = dr10("Piezas")
                            tabla1.Rows.Add(row)
                        End If
                    Else
                        'Materiales de Envasado
                        Dim cn4 As New SqlClient.SqlConnection() 'Variable de Conexion
                        ' Reached when id_ProductoReproceso is not 0: every 'M. ENVASADO' material
                        ' of the presentation code held in R.Presentacion is charged per piece,
                        ' through a separate connection because dr10 is still open on cn10.
                        cn4.ConnectionString = Modulo.conection
                        cn4.Open()
                        Dim cmd8 As New SqlClient.SqlCommand("select Nombre_Producto,DP.Cantidad from Catalogo_Presentaciones CP " &
                                                               "left join Detalle_Presentaciones DP on CP.Id_Presentacion=DP.Id_Presentacion where cp.codigo_presentacion=@codigo and tipo_Material='M. ENVASADO'", cn4)
                        cmd8.Parameters.AddWithValue("@codigo", Modulo.codigopresentacion)
                        Dim dr8 As SqlClient.SqlDataReader = cmd8.ExecuteReader()
                        While dr8.Read
                            Dim encontrado As Boolean
                            For Each row As DataRow In tabla1.Rows
                                If row("Nombre").ToString = dr8("Nombre_Producto") Then
                                    ' A material's quantity is its per-piece Cantidad times the
                                    ' group's pieces: Cantidad 2 and 50 pieces add 100 to that
                                    ' material's total.
                                    row.SetField("Cantidad", row.Field(Of Decimal)("Cantidad") + (dr8("Cantidad") * dr10("Piezas")))
                                    encontrado = True
                                    Exit For
                                Else
                                    encontrado = False
                                End If
                            Next
                            If encontrado = False Then
                                Dim row As DataRow = tabla1.NewRow()
                                row("Nombre") = dr8("Nombre_Producto")
                                row("Cantidad") = dr8("Cantidad") * dr10("Piezas")
                                tabla1.Rows.Add(row)
                            End If
                        End While
                        cn4.Close()
                    End If
                    'Producto en proceso
                    Dim cn21 As New SqlClient.SqlConnection() 'Variable de Conexion
                    ' Work-in-process ingredients: each line of the presentation's formula gets
                    ' its percentage of the group's LibrasTotal, with no name filter, unlike the
                    ' avocado step of the envasado section.
                    cn21.ConnectionString = Modulo.conection
                    cn21.Open()
                    Dim cmd9 As New SqlClient.SqlCommand("select Nombre_Producto, Cantidad_Producto from catalogo_Presentaciones CP " &
                                                         "inner join Detalle_Formulas DF on DF.id_Formula=CP.Id_Paquete left join Catalogo_Productos CPr on Cpr.id_Producto=DF.Id_Producto " &
                                                         "where CP.codigo_Presentacion=@codigo order by Nombre_Producto", cn21)
                    cmd9.Parameters.AddWithValue("@codigo", Modulo.codigopresentacion)
                    Dim dr9 As SqlClient.SqlDataReader = cmd9.ExecuteReader()
                    While dr9.Read
                        Dim encontrado As Boolean
                        For Each row As DataRow In tabla.Rows
                            If row("Nombre").ToString = dr9("Nombre_Producto") Then
                                ' With LibrasTotal 200 and Cantidad_Producto 25, the line adds 200
                                ' × 25 / 100 = 50 lb and 50 × 0.4536 = 22.68 kg to that
                                ' ingredient's totals.
                                row.SetField("Libras", row.Field(Of Decimal)("Libras") + ((dr10("LibrasTotal") * dr9("Cantidad_Producto")) / 100))
                                row.SetField("Kilos", row.Field(Of Decimal)("Kilos") + (((dr10("LibrasTotal") * dr9("Cantidad_Producto")) / 100) * 0.4536))
                                encontrado = True
                                Exit For
                            Else
                                encontrado = False
                            End If
                        Next
                        If encontrado = False Then
                            Dim row As DataRow = tabla.NewRow()
                            row("Nombre") = dr9("Nombre_Producto")
                            row("Libras") = ((dr10("LibrasTotal") * dr9("Cantidad_Producto")) / 100)
                            row("Kilos") = (((dr10("LibrasTotal") * dr9("Cantidad_Producto")) / 100) * 0.4536)
                            tabla.Rows.Add(row)
                        End If
                    End While
                    cn21.Close()
                    ' The detail row uses the reprocess layout; Modulo.Presentacion holds the CASE
                    ' description read by ordinal, while column B gets the raw presentation code.
                    hoja.Range("B" & filas & ":" & "C" & filas).Merge()
                    hoja.Cells(filas, 2) = Modulo.codigopresentacion
                    hoja.Cells(filas, 4) = Modulo.Presentacion
                    hoja.Range(hoja.Cells(filas, 4), hoja.Cells(filas, 8)).Merge()
                    hoja.Cells(filas, 9) = dr10("Lote")
                    hoja.Cells(filas, 10) = dr10("Observaciones")
                    hoja.Range("J" & filas & ":" & "K" & filas).Merge()
                    hoja.Cells(filas, 12) = dr10("Piezas")
                    hoja.Cells(filas, 13) = dr10("LibrasTotal")
                    hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).WrapText = True
                    filas += 1
                End While
                cn10.Close()
                ' The reprocess summary repeats the envasado summary steps: header row, then tabla
                ' and tabla1 side by side, then filas moved past the taller block.
                filas += 1
                hoja.Cells(filas, 2) = "Ingrediente"
                hoja.Cells(filas, 7) = "Libras"
                hoja.Cells(filas, 8) = "Kilos"
                hoja.Cells(filas, 10) = "Producto"
                hoja.Cells(filas, 13) = "Piezas"
                hoja.Range("B" & filas & ":" & "M" & filas).Font.Bold = True
                filas += 1
                'PASAR LA TABLA A LA HOJA
                Rows = tabla.Rows.Count - 1
                Rows1 = Rows
                ' New arrays are allocated at each summary so their height matches the current
                ' tables, which differ from one section to the next.
                valores = Nothing
                valores = New String(Rows, 0) {}
                For k As Integer = 0 To Rows
                    valores(k, 0) = tabla.Rows(k).Item(0)
                Next
                valores1 = Nothing
                valores1 = New Double(Rows, 1) {}
                For k As Integer = 0 To Rows
                    valores1(k, 0) = tabla.Rows(k).Item("Libras")
                    valores1(k, 1) = tabla.Rows(k).Item("Kilos")
                Next
                If Rows >= 0 Then
                    hoja.Range("B" & filas & ":" & "B" & filas + Rows).Value = valores
                    hoja.Range("G" & filas & ":" & "H" & filas + Rows).Value = valores1
                End If
                'Reordenar Nombres
                Rows = tabla1.Rows.Count - 1
                Rows2 = Rows
                valores2 = Nothing
                valores2 = New String(Rows, 0) {}
                For k As Integer = 0 To Rows
                    valores2(k, 0) = tabla1.Rows(k).Item(0)
                Next
                valores3 = Nothing
                valores3 = New Double(Rows, 0) {}
                For k As Integer = 0 To Rows
                    valores3(k, 0) = tabla1.Rows(k).Item("Cantidad")
                Next
                If Rows >= 0 Then
                    hoja.Range("J" & filas & ":" & "J" & filas + Rows).Value = valores2
                    hoja.Range("M" & filas & ":" & "M" & filas + Rows).Value = valores3
                End If
                If Rows1 < Rows2 Then
                    filas = filas + Rows2 + 3
                Else
                    filas = filas + Rows1 + 3
                End If
                'Reproceso
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Merge()
                ' Second reprocess section, for type REPROCESO 2, built with the same steps and
                ' columns as the previous one.
                hoja.Cells(filas, 2) = "Reproceso 2"
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Font.Bold = True
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Font.Size = 13
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                filas += 1
                hoja.Range("B" & filas & ":" & "C" & filas).Merge()
                hoja.Cells(filas, 2) = "Código"
                hoja.Cells(filas, 4) = "Presentación"
                hoja.Range(hoja.Cells(filas, 4), hoja.Cells(filas, 8)).Merge()
                hoja.Cells(filas, 9) = "Lote"
                hoja.Cells(filas, 10) = "Motivo del Reproceso"
                hoja.Range("J" & filas & ":" & "K" & filas).Merge()
                hoja.Cells(filas, 12) = "Piezas"
                hoja.Cells(filas, 13) = "Libras (Pzas)"
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Font.Bold = True 'Poner en negrita 
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                filas += 1
                tabla1.Clear()
                tabla.Clear()
                Dim cn11 As New SqlClient.SqlConnection() 'Variable de Conexion
                cn11.ConnectionString = Modulo.conection
                cn11.Open()
                ' Unlike the previous query, the OrigenReproceso condition sits inside an SQL
                ' comment and is not applied, and there is no 'NA' branch: records are found only
                ' through their production presentation's Id_Produccion, so a record with no
                ' matching presentation is dropped by the WHERE on DPP.
                Dim cmd11 As New SqlClient.SqlCommand("SELECT R.Presentacion, " &
                                                      "CASE WHEN R.Presentacion='NA' THEN 'AVOCADO PULP 100 %' WHEN R.Presentacion IS NOT NULL AND R.Presentacion<>'NA' THEN DPP.Presentacion ELSE '-' END AS Presentacion, " &
                                                      "R.Lote,Observaciones,SUM(Piezas)Piezas,SUM(LibrasTotal)LibrasTotal,id_Producto,Producto, " &
                                                      "isnull((select Id_Producto from Catalogo_Presentaciones CP left join Detalle_Presentaciones DP on CP.Id_Presentacion=DP.Id_Presentacion where cp.Presentacion=R.Presentacion and tipo_Material='M. ENVASADO' and dp.id_producto=r.Id_Producto),0)id_ProductoReproceso " &
                                                      "FROM Reproceso R left join Detalle_PresentacionesProduccion DPP on DPP.Id_DetallePresentacionProduccion=R.Id_PresentacionProduccion " &
                                                      "WHERE /*OrigenReproceso='PRODUCCION' and*/ DPP.Id_Produccion=@folio and R.Tipo_Reproceso='REPROCESO 2' " &
                                                      "GROUP BY R.Presentacion,DPP.Presentacion,R.Lote,Observaciones,Id_Producto,Producto", cn11)
                cmd11.Parameters.AddWithValue("@folio", Modulo.folio)
                Dim dr11 As SqlClient.SqlDataReader = cmd11.ExecuteReader()
                While dr11.Read
                    ' As in the previous section, column 0 (R.Presentacion) feeds the material
                    ' lookups and column 1 (the CASE text) is what gets printed.
                    Modulo.codigopresentacion = dr11("Presentacion")
                    Modulo.Presentacion = dr11(1)
                    'Consulta materiales para reproceso
                    If dr11("id_ProductoReproceso") = 0 Then
                        'Materiales de Envasado(todos los productos del Reproceso de la misma Presentación)
                        Dim encontrado As Boolean
                        ' Same two ways of charging materials as above: by the record's own pieces
                        ' when id_ProductoReproceso is 0, otherwise per piece for each 'M.
                        ' ENVASADO' material of the presentation.
                        For Each row As DataRow In tabla1.Rows
                            If row("Nombre").ToString = dr11("Producto") Then
                                row.SetField("Cantidad", row.Field(Of Decimal)("Cantidad") + dr11("Piezas"))
                                encontrado = True
                                Exit For
                            Else
                                encontrado = False
                            End If
                        Next
                        If encontrado = False Then
                            Dim row As DataRow = tabla1.NewRow()
                            row("Nombre") = dr11("Producto")
                            row("Cantidad") = dr11("Piezas")
                            tabla1.Rows.Add(row)
                        End If
                    Else
                        ' cn12 serves the material lookup while dr11 stays open on cn11.
                        Dim cn12 As New SqlClient.SqlConnection() 'Variable de Conexion
                        cn12.ConnectionString = Modulo.conection
                        cn12.Open()
                        Dim cmd12 As New SqlClient.SqlCommand("select Nombre_Producto,DP.Cantidad from Catalogo_Presentaciones CP " &
                                                              "left join Detalle_Presentaciones DP on CP.Id_Presentacion=DP.Id_Presentacion where cp.codigo_presentacion=@codigo and tipo_Material='M. ENVASADO'", cn12)
                        cmd12.Parameters.AddWithValue("@codigo", Modulo.codigopresentacion)
                        Dim dr12 As SqlClient.SqlDataReader = cmd12.ExecuteReader()
                        While dr12.Read
                            Dim encontrado As Boolean
                            For Each row As DataRow In tabla1.Rows
                                If row("Nombre").ToString = dr12("Nombre_Producto") Then
                                    ' Cantidad 1 per piece with 120 pieces adds 120 to the
                                    ' material already in tabla1.
                                    row.SetField("Cantidad", row.Field(Of Decimal)("Cantidad") + (dr12("Cantidad") * dr11("Piezas")))
                                    Dim cantidadMat As Double = dr12("Cantidad") * dr11("Piezas")
                                    encontrado = True
                                    Exit For
                                Else
                                    encontrado = False
                                End If
                            Next
                            If encontrado = False Then
                                Dim cantidadMat As Double = dr12("Cantidad") * dr11("Piezas")
                                Dim row As DataRow = tabla1.NewRow()
                                row("Nombre") = dr12("Nombre_Producto")
                                row("Cantidad") = dr12("Cantidad") * dr11("Piezas")
                                tabla1.Rows.Add(row)
                            End If
                        End While
                        cn12.Close()
                    End If
                    'Producto en proceso
                    Dim cn22 As New SqlClient.SqlConnection() 'Variable de Conexion
                    cn22.ConnectionString = Modulo.conection
                    cn22.Open()
                    ' Ingredients are scaled from LibrasTotal by each formula line's percentage,
                    ' exactly as in the previous section.
                    Dim cmd13 As New SqlClient.SqlCommand("select Nombre_Producto, Cantidad_Producto from catalogo_Presentaciones CP " &
                                                         "inner join Detalle_Formulas DF on DF.id_Formula=CP.Id_Paquete left join Catalogo_Productos CPr on Cpr.id_Producto=DF.Id_Producto " &
                                                         "where CP.codigo_Presentacion=@codigo order by Nombre_Producto", cn22)
                    cmd13.Parameters.AddWithValue("@codigo", Modulo.codigopresentacion)
                    Dim dr13 As SqlClient.SqlDataReader = cmd13.ExecuteReader()
                    While dr13.Read
                        Dim encontrado As Boolean
                        For Each row As DataRow In tabla.Rows
                            If row("Nombre").ToString = dr13("Nombre_Producto") Then
                                row.SetField("Libras", row.Field(Of Decimal)("Libras") + ((dr11("LibrasTotal") * dr13("Cantidad_Producto")) / 100))
                                row.SetField("Kilos", row.Field(Of Decimal)("Kilos") + (((dr11("LibrasTotal") * dr13("Cantidad_Producto")) / 100) * 0.4536))
                                encontrado = True
                                Exit For
                            Else
                                encontrado = False
                            End If
                        Next
                        If encontrado = False Then
                            Dim row As DataRow = tabla.NewRow()
                            row("Nombre") = dr13("Nombre_Producto")
                            row("Libras") = ((dr11("LibrasTotal") * dr13("Cantidad_Producto")) / 100)
                            row("Kilos") = (((dr11("LibrasTotal") * dr13("Cantidad_Producto")) / 100) * 0.4536)
                            tabla.Rows.Add(row)
                        End If
                    End While
                    cn22.Close()
                    hoja.Range("B" & filas & ":" & "C" & filas).Merge()
                    hoja.Cells(filas, 2) = Modulo.codigopresentacion
                    hoja.Cells(filas, 4) = Modulo.Presentacion
                    hoja.Range(hoja.Cells(filas, 4), hoja.Cells(filas, 8)).Merge()
                    hoja.Cells(filas, 9) = dr11("Lote")
                    hoja.Cells(filas, 10) = dr11("Observaciones")
                    hoja.Range("J" & filas & ":" & "K" & filas).Merge()
                    hoja.Cells(filas, 12) = dr11("Piezas")
                    hoja.Cells(filas, 13) = dr11("LibrasTotal")
                    hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).WrapText = True
                    filas += 1
                End While
                cn11.Close()
                filas += 1
                hoja.Cells(filas, 2) = "Ingrediente"
                hoja.Cells(filas, 7) = "Libras"
                hoja.Cells(filas, 8) = "Kilos"
                hoja.Cells(filas, 10) = "Producto"
                hoja.Cells(filas, 13) = "Piezas"
                hoja.Range("B" & filas & ":" & "M" & filas).Font.Bold = True
                filas += 1
                'PASAR LA TABLA A LA HOJA
                Rows = tabla.Rows.Count - 1
                ' Rows1 and Rows2 are reassigned for this section, so the height used to move
                ' filas is that of the REPROCESO 2 tables only.
                Rows1 = Rows
                valores = Nothing
                valores = New String(Rows, 0) {}
                For k As Integer = 0 To Rows
                    valores(k, 0) = tabla.Rows(k).Item(0)
                Next
                valores1 = Nothing
                valores1 = New Double(Rows, 1) {}
                For k As Integer = 0 To Rows
                    valores1(k, 0) = tabla.Rows(k).Item("Libras")
                    valores1(k, 1) = tabla.Rows(k).Item("Kilos")
                Next
                If Rows >= 0 Then
                    hoja.Range("B" & filas & ":" & "B" & filas + Rows).Value = valores
                    hoja.Range("G" & filas & ":" & "H" & filas + Rows).Value = valores1
                End If
                'Reordenar Nombres
                Rows = tabla1.Rows.Count - 1
                Rows2 = Rows
                valores2 = Nothing
                valores2 = New String(Rows, 0) {}
                For k As Integer = 0 To Rows
                    valores2(k, 0) = tabla1.Rows(k).Item(0)
                Next
                valores3 = Nothing
                valores3 = New Double(Rows, 0) {}
                For k As Integer = 0 To Rows
                    valores3(k, 0) = tabla1.Rows(k).Item("Cantidad")
                Next
                If Rows >= 0 Then
                    hoja.Range("J" & filas & ":" & "J" & filas + Rows).Value = valores2
                    hoja.Range("M" & filas & ":" & "M" & filas + Rows).Value = valores3
                End If
                If Rows1 < Rows2 Then
                    filas = filas + Rows2 + 3
                Else
                    filas = filas + Rows1 + 3
                End If
                'Desecho
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Merge()
                ' Discarded-pieces section; its detail layout is the reprocess one, with the
                ' reason merged across J:K.
                hoja.Cells(filas, 2) = "Piezas Desecho"
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Font.Bold = True
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Font.Size = 13
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                filas += 1
                hoja.Range("B" & filas & ":" & "C" & filas).Merge()
                hoja.Cells(filas, 2) = "Código"
                hoja.Cells(filas, 4) = "Presentación"
                hoja.Range(hoja.Cells(filas, 4), hoja.Cells(filas, 8)).Merge()
                hoja.Cells(filas, 9) = "Lote"
                hoja.Cells(filas, 10) = "Motivo de desecho"
                hoja.Range("J" & filas & ":" & "K" & filas).Merge()
                hoja.Cells(filas, 12) = "Piezas"
                hoja.Cells(filas, 13) = "Libras (Pzas)"
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Font.Bold = True 'Poner en negrita 
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                filas += 1
                tabla1.Clear()
                tabla.Clear()
                Dim cn13 As New SqlClient.SqlConnection() 'Variable de Conexion
                cn13.ConnectionString = Modulo.conection
                cn13.Open()
                ' Discarded-piece records of origin PRODUCCION, grouped like the reprocess
                ' records. The production presentation is joined on D.Id_Desecho, and the WHERE on
                ' DPP.Id_Produccion drops any record without a match there. id_ProductoDesecho
                ' compares D.Presentacion with the catalogue's codigo_presentacion, so it is
                ' nonzero when the record's product is an 'M. ENVASADO' material of that
                ' presentation code.
                Dim cmd14 As New SqlClient.SqlCommand("SELECT D.Presentacion, " &
                                                      "CASE WHEN D.Presentacion='NA' THEN 'AVOCADO PULP 100%' WHEN D.Presentacion IS NOT NULL AND D.Presentacion<>'NA' THEN DPP.Presentacion ELSE '-' END AS Presentacion, " &
                                                      "D.Lote,Motivo,SUM(Piezas)Piezas,SUM(Libras)LibrasTotal,Id_Producto,Producto, " &
                                                      "isnull((select Id_Producto from Catalogo_Presentaciones CP left join Detalle_Presentaciones DP on CP.Id_Presentacion=DP.Id_Presentacion where cp.codigo_presentacion=D.Presentacion and tipo_Material='M. ENVASADO' and dp.id_producto=D.Id_Producto),0)id_ProductoDesecho " &
                                                      "from Piezas_Desecho D " &
                                                      "left join Detalle_PresentacionesProduccion DPP on DPP.Id_DetallePresentacionProduccion=D.Id_Desecho " &
                                                      "where OrigenDesecho='PRODUCCION' and DPP.Id_Produccion=@folio " &
                                                      "GROUP BY D.Presentacion,DPP.Presentacion,D.Lote,Motivo,Id_Producto,Producto", cn13)
                cmd14.Parameters.AddWithValue("@folio", Modulo.folio)
                Dim dr14 As SqlClient.SqlDataReader = cmd14.ExecuteReader()
                While dr14.Read
                    ' Column 0 gives the code used for the lookups and column 1 the printed
                    ' description, as in the reprocess sections.
                    Modulo.codigopresentacion = dr14("Presentacion")
                    Modulo.Presentacion = dr14(1)
                    'Consulta materiales para desecho
                    If dr14("id_ProductoDesecho") = 0 Then
                        'Materiales de Envasado(todos los productos del Desecho de la misma Presentación)
                        Dim encontrado As Boolean
                        ' When id_ProductoDesecho is 0 the discarded pieces are counted under the
                        ' record's own product name; otherwise each packaging material of the
                        ' presentation is charged per piece below.
                        For Each row As DataRow In tabla1.Rows
                            If row("Nombre").ToString = dr14("Producto") Then
                                row.SetField("Cantidad", row.Field(Of Decimal)("Cantidad") + dr14("Piezas"))
                                encontrado = True
                                Exit For
                            Else
                                encontrado = False
                            End If
                        Next
                        If encontrado = False Then
                            Dim row As DataRow = tabla1.NewRow()
                            row("Nombre") = dr14("Producto")
                            row("Cantidad") = dr14("Piezas")
                            tabla1.Rows.Add(row)
                        End If
                    Else
                        'Materiales de Envasado
                        Dim cn4 As New SqlClient.SqlConnection() 'Variable de Conexion
                        ' A separate connection again, since dr14 is still open on cn13.
                        cn4.ConnectionString = Modulo.conection
                        cn4.Open()
                        Dim cmd9 As New SqlClient.SqlCommand("select Nombre_Producto,DP.Cantidad from Catalogo_Presentaciones CP " &
                                                               "left join Detalle_Presentaciones DP on CP.Id_Presentacion=DP.Id_Presentacion where cp.codigo_presentacion=@codigo and tipo_Material='M. ENVASADO'", cn4)
                        cmd9.Parameters.AddWithValue("@codigo", Modulo.codigopresentacion)
                        Dim dr9 As SqlClient.SqlDataReader = cmd9.ExecuteReader()
                        While dr9.Read
                            Dim encontrado As Boolean
                            For Each row As DataRow In tabla1.Rows
                                If row("Nombre").ToString = dr9("Nombre_Producto") Then
                                    ' Cantidad 3 per piece and 40 discarded pieces add 120 to the
                                    ' material.
                                    row.SetField("Cantidad", row.Field(Of Decimal)("Cantidad") + (dr9("Cantidad") * dr14("Piezas")))
                                    Dim cantidadMat As Double = dr9("Cantidad") * dr14("Piezas")
                                    encontrado = True
                                    Exit For
                                Else
                                    encontrado = False
                                End If
                            Next
                            If encontrado = False Then
                                Dim cantidadMat As Double = dr9("Cantidad") * dr14("Piezas")
                                Dim row As DataRow = tabla1.NewRow()
                                row("Nombre") = dr9("Nombre_Producto")
                                row("Cantidad") = dr9("Cantidad") * dr14("Piezas")
                                tabla1.Rows.Add(row)
                            End If
                        End While
                        cn4.Close()
                    End If
                    'Producto en proceso
                    Dim cn23 As New SqlClient.SqlConnection() 'Variable de Conexion
                    cn23.ConnectionString = Modulo.conection
                    cn23.Open()
                    ' Ingredients of the discarded pieces come from the presentation's formula:
                    ' LibrasTotal, the summed Libras of the group, times each line's percentage
                    ' divided by 100.
                    Dim cmd17 As New SqlClient.SqlCommand("select Nombre_Producto, Cantidad_Producto from catalogo_Presentaciones CP " &
                                                         "inner join Detalle_Formulas DF on DF.id_Formula=CP.Id_Paquete left join Catalogo_Productos CPr on Cpr.id_Producto=DF.Id_Producto " &
                                                         "where CP.codigo_Presentacion=@codigo order by Nombre_Producto", cn23)
                    cmd17.Parameters.AddWithValue("@codigo", Modulo.codigopresentacion)
                    Dim dr17 As SqlClient.SqlDataReader = cmd17.ExecuteReader()
                    While dr17.Read
                        Dim encontrado As Boolean
                        For Each row As DataRow In tabla.Rows
                            If row("Nombre").ToString = dr17("Nombre_Producto") Then
                                ' LibrasTotal 80 and Cantidad_Producto 50 add 40 lb and 18.144 kg
                                ' to the ingredient.
                                row.SetField("Libras", row.Field(Of Decimal)("Libras") + ((dr14("LibrasTotal") * dr17("Cantidad_Producto")) / 100))
                                row.SetField("Kilos", row.Field(Of Decimal)("Kilos") + (((dr14("LibrasTotal") * dr17("Cantidad_Producto")) / 100) * 0.4536))
                                encontrado = True
                                Exit For
                            Else
                                encontrado = False
                            End If
                        Next
                        If encontrado = False Then
                            Dim row As DataRow = tabla.NewRow()
                            row("Nombre") = dr17("Nombre_Producto")
                            row("Libras") = ((dr14("LibrasTotal") * dr17("Cantidad_Producto")) / 100)
                            row("Kilos") = (((dr14("LibrasTotal") * dr17("Cantidad_Producto")) / 100) * 0.4536)
                            tabla.Rows.Add(row)
                        End If
                    End While
                    cn23.Close()
                    hoja.Range("B" & filas & ":" & "C" & filas).Merge()
                    hoja.Cells(filas, 2) = Modulo.codigopresentacion
                    hoja.Cells(filas, 4) = Modulo.Presentacion
                    hoja.Range(hoja.Cells(filas, 4), hoja.Cells(filas, 8)).Merge()
                    hoja.Cells(filas, 9) = dr14("Lote")
                    ' Motivo fills the reason column that the reprocess sections fill from
                    ' Observaciones.
                    hoja.Cells(filas, 10) = dr14("Motivo")
                    hoja.Range("J" & filas & ":" & "K" & filas).Merge()
                    hoja.Cells(filas, 12) = dr14("Piezas")
                    hoja.Cells(filas, 13) = dr14("LibrasTotal")
                    hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).WrapText = True
                    filas += 1
                End While
                cn13.Close()
                filas += 1
                hoja.Cells(filas, 2) = "Ingrediente"
                hoja.Cells(filas, 7) = "Libras"
                hoja.Cells(filas, 8) = "Kilos"
                hoja.Cells(filas, 10) = "Producto"
                hoja.Cells(filas, 13) = "Piezas"
                hoja.Range("B" & filas & ":" & "M" & filas).Font.Bold = True
                filas += 1
                'PASAR LA TABLA A LA HOJA
                Rows = tabla.Rows.Count - 1
                Rows1 = Rows
                valores = Nothing
                valores = New String(Rows, 0) {}
                For k As Integer = 0 To Rows
                    valores(k, 0) = tabla.Rows(k).Item(0)
                Next
                valores1 = Nothing
                valores1 = New Double(Rows, 1) {}
                For k As Integer = 0 To Rows
                    valores1(k, 0) = tabla.Rows(k).Item("Libras")
                    valores1(k, 1) = tabla.Rows(k).Item("Kilos")
                Next
                If Rows >= 0 Then
                    hoja.Range("B" & filas & ":" & "B" & filas + Rows).Value = valores
                    hoja.Range("G" & filas & ":" & "H" & filas + Rows).Value = valores1
                End If
                'Reordenar Nombres
                Rows = tabla1.Rows.Count - 1
                Rows2 = Rows
                valores2 = Nothing
                valores2 = New String(Rows, 0) {}
                For k As Integer = 0 To Rows
                    valores2(k, 0) = tabla1.Rows(k).Item(0)
                Next
                valores3 = Nothing
                valores3 = New Double(Rows, 0) {}
                For k As Integer = 0 To Rows
                    valores3(k, 0) = tabla1.Rows(k).Item("Cantidad")
                Next
                If Rows >= 0 Then
                    hoja.Range("J" & filas & ":" & "J" & filas + Rows).Value = valores2
                    hoja.Range("M" & filas & ":" & "M" & filas + Rows).Value = valores3
                End If
                ' After the discarded-piece summary, filas sits past its taller block, which is
                ' where the waste section starts.
                If Rows1 < Rows2 Then
                    filas = filas + Rows2 + 3
                Else
                    filas = filas + Rows1 + 3
                End If
                'Desecho
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Merge()
                ' The waste and shrinkage sections list their table rows directly, without the
                ' tabla and tabla1 aggregation, so the same ingredient can appear on several rows.
                hoja.Cells(filas, 2) = "Desecho Producción"
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Font.Bold = True
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Font.Size = 13
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                ' The increment by 2 leaves one blank row between the title and the column
                ' headers.
                filas += 2
                hoja.Cells(filas, 2) = "Ingrediente"
                hoja.Cells(filas, 7) = "Libras"
                hoja.Cells(filas, 8) = "Kilos"
                hoja.Cells(filas, 10) = "Lote"
                hoja.Cells(filas, 12) = "Saco"
                hoja.Range("B" & filas & ":" & "M" & filas).Font.Bold = True
                filas += 1
                Dim cn14 As New SqlClient.SqlConnection() 'Variable de Conexion
                cn14.ConnectionString = Modulo.conection
                cn14.Open()
                ' Every waste row of the folio becomes one sheet row; the query has no ORDER BY,
                ' so rows appear in the order the server returns them.
                Dim cmd15 As New SqlClient.SqlCommand("select * from desechoproduccion where Folio_Produccion=@folio", cn14)
                cmd15.Parameters.AddWithValue("@folio", Modulo.folio)
                Dim dr15 As SqlClient.SqlDataReader = cmd15.ExecuteReader()
                While dr15.Read
                    hoja.Cells(filas, 2) = dr15("Producto")
                    hoja.Cells(filas, 7) = dr15("Libras")
                    ' Kilos are computed here from the pounds, so 55 lb gives 24.948 kg.
                    hoja.Cells(filas, 8) = dr15("Libras") * 0.4536
                    ' A leading apostrophe makes Excel store Lote and Saco as text, so codes with
                    ' leading zeros are not turned into numbers; the apostrophe itself is not
                    ' shown in the cell.
                    hoja.Cells(filas, 10) = "'" & dr15("Lote")
                    hoja.Cells(filas, 12) = "'" & dr15("Saco")
                    filas += 1
                End While
                cn14.Close()
                ' Leaves one blank row after the last waste row, or after the headers when there
                ' were none, before the shrinkage title.
                filas += 2
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Merge()
                hoja.Cells(filas, 2) = "Merma Producción"
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Font.Bold = True
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Font.Size = 13
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                filas += 2
                hoja.Cells(filas, 2) = "Ingrediente"
                hoja.Cells(filas, 7) = "Libras"
                hoja.Cells(filas, 8) = "Kilos"
                hoja.Cells(filas, 10) = "Lote"
                hoja.Cells(filas, 12) = "Saco"
                hoja.Range("B" & filas & ":" & "M" & filas).Font.Bold = True
                filas += 1
                Dim cn15 As New SqlClient.SqlConnection() 'Variable de Conexion
                cn15.ConnectionString = Modulo.conection
                cn15.Open()
                ' Shrinkage rows are read and written exactly like the waste rows above, from
                ' mermaproduccion.
                Dim cmd16 As New SqlClient.SqlCommand("select * from mermaproduccion where Folio_Produccion=@folio", cn15)
                cmd16.Parameters.AddWithValue("@folio", Modulo.folio)
                Dim dr16 As SqlClient.SqlDataReader = cmd16.ExecuteReader()
                While dr16.Read
                    hoja.Cells(filas, 2) = dr16("Producto")
                    hoja.Cells(filas, 7) = dr16("Libras")
                    hoja.Cells(filas, 8) = dr16("Libras") * 0.4536
                    hoja.Cells(filas, 10) = "'" & dr16("Lote")
                    hoja.Cells(filas, 12) = "'" & dr16("Saco")
                    filas += 1
                End While
                cn15.Close()
                ' Cursor and interactivity are restored only here, after the last section; the
                ' workbook is left open and unsaved for the user.
                xlApp.Cursor = Excel.XlMousePointer.xlDefault
                xlApp.Interactive = True
            ElseIf Modulo.Reporte = "BIT 71" Then
                ' c is the fill colour applied to every label cell in this report.
                Dim c As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 191, 191, 191)
                Dim sheet As Integer = 2

                ' BIT 71 starts its own Excel instance and adds a sheet the same way as the other
                ' report.
                Dim xlApp As New Excel.Application
                xlApp.Visible = True
                xlApp.WindowState = Excel.XlWindowState.xlMinimized
                xlApp.WindowState = Excel.XlWindowState.xlMaximized
                xlApp.Cursor = Excel.XlMousePointer.xlWait
                xlApp.Interactive = False
                Dim libro As Excel.Workbook = xlApp.Workbooks.Add()
                Dim hoja As Excel.Worksheet
                hoja = libro.Worksheets.Add()
                For Each window As Excel.Window In xlApp.Windows
                    window.Activate()
                Next
                Dim Producto As String = ""
                Dim Orden As String = ""
                Dim Ingrediente As String = ""
                Dim LibrasIngred As Decimal = 0
                Dim PiezasIngred As Integer = 0
                Dim Lote As String = ""
                Dim OT As Integer = 0
                Dim Codigo As String = ""
                Dim CodigoResid As String = ""
                Dim DescripResid As String = ""
                Dim CodigoProd As String = ""
                Dim IdResiduo As Integer = 0
                Dim Turno As String = CStr(0)
                Dim IdTurno As Integer = 0
                Dim Libras As Decimal = 0
                Dim Kilos As Decimal = 0
                Dim CantidadResid As Decimal = 0
                Dim IdEnv As Integer = 0
                Dim KilosPiezas As Decimal = 0
                Dim Producto3 As String = ""
                Dim FormulaC As Integer = 0
                ' tabla holds one formula's ingredients (Nombre, Libras); it is cleared before
                ' each formula, so every block lists only that formula's products.
                Dim tabla As New DataTable 'Tabla de Productos de Consumo

                Dim col As New DataColumn 'Columna 1
                col.ColumnName = "Nombre"
                tabla.Columns.Add(col)

                col = New DataColumn 'Columna 2
                col.DataType = Type.GetType("System.Decimal")
                col.ColumnName = "Libras"
                tabla.Columns.Add(col)

                'Encabezado
                Modulo.Encabezado_SGCI_V2(hoja, "CONSUMO DE INGREDIENTES", 1, "CONSUMO DE INGREDIENTES", "VFF-PRO-REG-012", "19/11/2019", "29/12/2025", "04", 1, 1, 5, 29)
                ' The instruction row goes on row 9, below the header; filas then jumps to row 12,
                ' where the first formula block starts.
                filas = 9
                hoja.Cells(filas, 5) = "Marcar con una X el tipo de ingrediente requerido."
                hoja.Range(hoja.Cells(filas, 5), hoja.Cells(filas, 8)).Merge()
                hoja.Cells(filas, 5).Font.Bold = True
                hoja.Cells(filas, 9) = "C = CONVENCIONAL"
                hoja.Range(hoja.Cells(filas, 9), hoja.Cells(filas, 10)).Merge()
                hoja.Cells(filas, 11) = "O = ORGÁNICO"
                hoja.Range(hoja.Cells(filas, 11), hoja.Cells(filas, 12)).Merge()
                hoja.Range(hoja.Cells(filas, 9), hoja.Cells(filas, 12)).HorizontalAlignment = Excel.Constants.xlCenter
                filas += 3
                Dim fruta As Double = 0

                Dim cn23 As New SqlClient.SqlConnection() 'Variable de Conexion
                cn23.ConnectionString = Modulo.conection
                cn23.Open()
                ' One row per distinct combination of formula, formula name, Organico and
                ' Tipo_Fruta_Mezcladoras for the folio, so a formula linked to two fruit types
                ' yields two blocks. The chain reaches reciba through Detalle_CorridaLote on
                ' P.Id_Reciba, and the inner joins drop a production without those links.
                Dim cmd21 As New SqlClient.SqlCommand(" select distinct id_formula, formula, Organico,DPP.Tipo_Fruta_Mezcladoras from Produccion P " &
                                                      "inner join Detalle_PresentacionesProduccion DPP on DPP.Id_Produccion=P.Folio_Produccion " &
                                                      "inner join Detalle_CorridaLote  DCL on DCL.Folio_Corrida  = P.Id_Reciba " &
                                                      "inner join reciba R on R.Id_Reciba = DCL.Id_Lote  " &
                                                      "where P.Folio_Produccion =@folio", cn23)
                cmd21.Parameters.AddWithValue("@folio", Modulo.folio)
                Dim dr21 As SqlClient.SqlDataReader = cmd21.ExecuteReader()
                ' Each formula row produces one block: title row, C/O row, column header,
                ' ingredient rows, then two spacer rows.
                While dr21.Read()
                    FormulaC = dr21("id_formula")
                    ' Producto holds the fruit type as text and decides which box is marked below;
                    ' after the loop it keeps the last row's value.
                    Producto = dr21("Tipo_Fruta_Mezcladoras")
                    fruta = 0
                    ' The code list is rebuilt for every formula, so it has to start empty here.
                    Modulo.codigopresentacion = ""
                    'Codigo de presentación
                    Dim cn24 As New SqlClient.SqlConnection() 'Variable de Conexion
                    cn24.ConnectionString = Modulo.conection
                    cn24.Open()

                    ' Distinct presentation codes packaged for this formula where the envasado
                    ' lot's Id_Lotificacion equals the folio. The vbTab is only whitespace between
                    ' the two conditions.
                    Dim cmd22 As New SqlClient.SqlCommand("SELECT  distinct DE.Codigo_Presentacion " &
                                                                    "  FROM Detalle_Envasado DE inner join Envazado_Lotes EL  on el.Id_Envasado  = de.Id_Envasado  " &
                                                                "inner join Detalle_PresentacionesProduccion  DPP on DPP.Id_DetallePresentacionProduccion  = EL.Id_PresentacionProduccion " &
                                                                "WHERE  DPP.Id_Formula  = @formula" &
                                                                vbTab & "and el.Id_Lotificacion = @folio", cn24)
                    ' Both parameters are needed: the formula narrows the presentation link and
                    ' the folio narrows the envasado lot.
                    cmd22.Parameters.AddWithValue("@formula", FormulaC)
                    cmd22.Parameters.AddWithValue("@folio", Modulo.folio)
                    Dim dr22 As SqlClient.SqlDataReader = cmd22.ExecuteReader()

                    While dr22.Read()
                        ' Each code is put in front of the text built so far, so codes A then B
                        ' read back as "B, A, " with the separator left at the end; with no codes
                        ' the text stays empty.
                        Modulo.codigopresentacion = dr22("Codigo_Presentacion") & ", " & Modulo.codigopresentacion
                    End While
                    cn24.Close()

                    ' Each label in this row (Fecha, Producto, Código) gets fill c, and its value
                    ' sits in the merged cells to its right.
                    hoja.Range(hoja.Cells(filas, 1), hoja.Cells(filas, 1)).Value = "Fecha:"
                    hoja.Range(hoja.Cells(filas, 1), hoja.Cells(filas, 1)).Interior.Color = c
                    hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 3)).Merge()
                    hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 3)).Cells.NumberFormat = "dd-mmmm-yyy"
                    hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 3)).Cells.Value2 = Format(Modulo.Fecha, "yyyy-MM-dd")
                    hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 3)).Cells.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                    hoja.Range(hoja.Cells(filas, 4), hoja.Cells(filas, 4)).Value = "Producto:"
                    hoja.Range(hoja.Cells(filas, 4), hoja.Cells(filas, 4)).Interior.Color = c
                    hoja.Range(hoja.Cells(filas, 5), hoja.Cells(filas, 9)).Merge()
                    hoja.Range(hoja.Cells(filas, 5), hoja.Cells(filas, 9)).Value = dr21("formula")

                    hoja.Range(hoja.Cells(filas, 10), hoja.Cells(filas, 10)).Value = "Código:"
                    hoja.Range(hoja.Cells(filas, 10), hoja.Cells(filas, 10)).Interior.Color = c
                    hoja.Range(hoja.Cells(filas, 11), hoja.Cells(filas, 12)).Merge()
                    ' The comma-separated code list built above fills K:L.
                    hoja.Range(hoja.Cells(filas, 11), hoja.Cells(filas, 12)).Value = Modulo.codigopresentacion

                    hoja.Range(hoja.Cells(filas, 1), hoja.Cells(filas, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    filas += 1

                    ' The C and O labels sit in A and G; the merged areas B:F and H:L receive the
                    ' X or the diagonal line.
                    hoja.Cells(filas, 1).Value = "C"
                    hoja.Cells(filas, 1).Interior.Color = c
                    hoja.Range(hoja.Cells(filas, 2), hoja.Cells(filas, 6)).Merge()
                    hoja.Cells(filas, 7).Value = "O"
                    hoja.Cells(filas, 7).Interior.Color = c
                    hoja.Range(hoja.Cells(filas, 8), hoja.Cells(filas, 12)).Merge()
                    hoja.Range(hoja.Cells(filas, 1), hoja.Cells(filas, 12)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    hoja.Range(hoja.Cells(filas, 1), hoja.Cells(filas, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    ' Tipo_Fruta_Mezcladoras "1" marks the O area with a bold X and strikes the C
                    ' area with a diagonal; "0" does the opposite. Any other value leaves both
                    ' areas blank.
                    If Producto = "1" Then
                        hoja.Cells(filas, 8) = "X"
                        hoja.Cells(filas, 8).Font.Bold = True
                        hoja.Cells(filas, 2).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                    ElseIf Producto = "0" Then
                        hoja.Cells(filas, 2) = "X"
                        hoja.Cells(filas, 2).Font.Bold = True
                        hoja.Cells(filas, 8).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                    filas += 1
                    hoja.Range(hoja.Cells(filas, 1), hoja.Cells(filas, 9)).Merge()
                    hoja.Range(hoja.Cells(filas, 1), hoja.Cells(filas, 9)).Value = "Ingrediente"
                    hoja.Range(hoja.Cells(filas, 1), hoja.Cells(filas, 9)).Interior.Color = c
                    hoja.Range(hoja.Cells(filas, 10), hoja.Cells(filas, 12)).Merge()
                    hoja.Range(hoja.Cells(filas, 10), hoja.Cells(filas, 12)).Value = "Lb utilizadas"
                    hoja.Range(hoja.Cells(filas, 1), hoja.Cells(filas, 12)).Interior.Color = c
                    hoja.Range(hoja.Cells(filas, 1), hoja.Cells(filas, 12)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    hoja.Range(hoja.Cells(filas, 1), hoja.Cells(filas, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous

                    filas += 1
                    ' tabla is emptied so this block's totals do not include the previous
                    ' formula's products.
                    tabla.Clear()
                    Dim cn25 As New SqlClient.SqlConnection() 'Variable de Conexion
                    cn25.ConnectionString = Modulo.conection
                    cn25.Open()

                    ' The CTE lists each Id_Formula and No_Batch once, even when several
                    ' presentations of the folio share them, so a Lotificacion_Productos row is
                    ' added to tabla, and to fruta, only once.
                    Dim cmd23 As New SqlClient.SqlCommand("with Formulas as (select distinct DP_Pro.Id_Formula, DP_Pro.formula, DP_Pro.No_Batch from Produccion P  " &
                                                          "inner join Detalle_PresentacionesProduccion DP_Pro on DP_Pro.Id_Produccion=P.Folio_Produccion " &
                                                          "where P.Folio_Produccion=@folio) " &
                                                          "select * from Lotificacion_Productos LP " &
                                                          "inner join Formulas F on F.Id_Formula =LP.Id_Formula  " &
                                                          "and F.No_Batch=LP.Id_Batch " &
                                                          "where lp.Id_Formula=@formula order by producto", cn25)
                    cmd23.Parameters.AddWithValue("@folio", Modulo.folio)
                    cmd23.Parameters.AddWithValue("@formula", FormulaC)
                    Dim dr23 As SqlClient.SqlDataReader = cmd23.ExecuteReader()
                    While dr23.Read()
                        ' Here encontrado starts False on every reader row.
                        Dim encontrado As Boolean = False
                        For Each row As DataRow In tabla.Rows
                            If row("Nombre").ToString = dr23("Producto") Then
                                ' Pounds of the same product across the formula's batches are
                                ' added together, so two batches with 120 lb of one product give
                                ' one row of 240 lb.
                                row.SetField("Libras", row.Field(Of Decimal)("Libras") + dr23("Libras_Proceso"))
                                encontrado = True
                                Exit For
                            Else
                                encontrado = False
                            End If
                        Next
                        If encontrado = False Then
                            Dim row As DataRow = tabla.NewRow()
                            row("Nombre") = dr23("Producto")
                            row("Libras") = dr23("Libras_Proceso")
                            tabla.Rows.Add(row)
                        End If
                        fruta = fruta + dr23("Libras_Proceso")
                    End While
                    Dim Rows As Integer = 0
                    Dim Rows1 As Integer = 0

                    Rows = tabla.Rows.Count - 1
                    Rows1 = Rows
                    ' Object arrays are written to column A and column J in one assignment each;
                    ' for an empty table Rows is -1 and the guard below skips the write.
                    Dim valores(,) As Object = New Object(Rows, 0) {}
                    For k As Integer = 0 To Rows
                        valores(k, 0) = tabla.Rows(k).Item(0)
                    Next
                    ' valores1 is allocated two columns wide, but only its first column is filled
                    ' and the target range is column J alone, so only the pounds reach the sheet.
                    Dim valores1(,) As Object = New Object(Rows, 1) {}
                    For k As Integer = 0 To Rows
                        valores1(k, 0) = tabla.Rows(k).Item("Libras")
                    Next
                    If Rows >= 0 Then
                        hoja.Range(hoja.Cells(filas, 1), hoja.Cells(filas + Rows, 1)).Value = valores
                        hoja.Range(hoja.Cells(filas, 10), hoja.Cells(filas + Rows, 10)).Value = valores1
                    End If
                    For Each row As DataRow In tabla.Rows
                        hoja.Range("A" & filas & ":" & "I" & filas).Merge()
                        hoja.Range("J" & filas & ":" & "L" & filas).Merge()
                        hoja.Range("J" & filas & ":" & "L" & filas).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                        hoja.Range("A" & filas & ":" & "L" & filas).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        filas += 1
                    Next
                    cn25.Close()
                    ' Two rows separate one formula block from the next.
                    filas += 2
                End While
                ' cn23 stays open across all formula blocks because dr21 is read while the
                ' per-formula queries run on cn24 and cn25.
                cn23.Close()
                If Producto = "1" Then

                ElseIf Producto = "0" Then

                End If
                ' The signature lines follow the last formula block; when the folio has no formula
                ' rows they go on row 13.
                filas += 1
                hoja.Cells(filas, 3).Value = "Realizó: _________________________"
                hoja.Cells(filas, 8).Value = "Revisó: __________________________"

                filas += 3
                ' Letter paper in portrait; the margins below are given in centimetres and
                ' converted to points by Excel.
                hoja.PageSetup.Orientation = Excel.XlPageOrientation.xlPortrait
                hoja.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperLetter

                ' Margenes del pdf (medidas en cm)
                hoja.PageSetup.LeftMargin = xlApp.CentimetersToPoints(0.9)
                ' Excel page margins are in points, so CentimetersToPoints converts each value;
                ' 0.9 cm is about 25.5 points.
                hoja.PageSetup.RightMargin = xlApp.CentimetersToPoints(0.9)
                hoja.PageSetup.TopMargin = xlApp.CentimetersToPoints(1.4)
                hoja.PageSetup.BottomMargin = xlApp.CentimetersToPoints(1.5)

                ' Ajustar a 1 pagina 
                hoja.PageSetup.CenterHorizontally = True
                ' Zoom has to be False for FitToPagesTall and FitToPagesWide to take effect;
                ' together they shrink the whole form onto one page.
                hoja.PageSetup.Zoom = False
                hoja.PageSetup.FitToPagesTall = 1
                hoja.PageSetup.FitToPagesWide = 1

                ' Interactive is set back to True before the keystrokes, because Excel ignores
                ' keyboard input while it is False. SendKeys goes to whichever window is active,
                ' so Ctrl+P reaches Excel only if its window has focus at that moment.
                xlApp.Cursor = Excel.XlMousePointer.xlDefault
                xlApp.Interactive = True
                xlApp.SendKeys("^p")
                xlApp.SendKeys("{NUMLOCK}")
            End If
        Else
            ' Shown when TxtLote is empty; no Excel instance is created in that case.
            MessageBox.Show("Selecciona primero un día de producción.", "Falta información.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    ''' <summary>
    ''' Clearing Modulo.Reporte on close keeps a later form from starting in this report's mode.
    ''' </summary>
    Private Sub FrmReporteMaterialesIngredientes_FormClosing(sender As Object, e As EventArgs) Handles Me.FormClosing
        Modulo.Reporte = ""
    End Sub
    ''' <summary>
    ''' Escape closes the form, which also runs FormClosing and clears Modulo.Reporte.
    ''' </summary>
    Private Sub FrmReporteMaterialesIngredientes_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The titles follow Modulo.Reporte as it was set before the form was shown; any other value
    ''' leaves the designer's titles in place.
    ''' </summary>
    Private Sub FrmReporteMaterialesIngredientes_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Modulo.Reporte = "INGREDIENTESPRODUCCIONXDIA" Then
            Label19.Text = "Reporte de Materiales e Ingredientes"
            ' Centres Label19 horizontally in Panel2 from the label's current width: a 600-pixel
            ' panel and a 200-pixel label give X = 300 - 100 = 200, while Y is kept.
            Label19.Location = New Point(CInt(Panel2.Size.Width / 2 - Label19.Size.Width / 2), Label19.Location.Y)
            Me.Text = "Reporte de Materiales e Ingredientes"
        ElseIf Modulo.Reporte = "BIT 71" Then
            Label19.Text = "Registro Consumo de Ingredientes"
            Label19.Location = New Point(CInt(Panel2.Size.Width / 2 - Label19.Size.Width / 2), Label19.Location.Y)
            Me.Text = "Registro Consumo de Ingredientes"
        End If
    End Sub

    ''' <summary>
    ''' Closes without building a report; FormClosing still clears Modulo.Reporte.
    ''' </summary>
    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub
End Class
