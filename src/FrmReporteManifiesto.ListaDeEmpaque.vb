' Builds a printable packing list for one manifest in a new, visible Excel workbook through COM
' interop. The form's folio selects the manifest. A first query fills a header block of
' label/value rows, and a second T-SQL batch sums pieces and boxes per product and lot for the
' detail table. Every block is placed by one running row counter, so moving or resizing a block
' shifts all rows after it. Totals are summed in VB as detail rows are written, then page setup is
' applied and a print keystroke is sent to Excel.
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Drawing.Printing
Imports System.Data.SqlClient


Partial Public Class FrmReporteManifiesto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the form members folio, conection and Fecha, and leaves Excel open and interactive at
    ''' the print prompt; the workbook is never saved or closed here.
    ''' </summary>
    Private Sub listaDeEmpaque()

#Region "GENERAMOS EXCEL de la lista de Empaque "

        ' All content starts at row 9; everything above that row is left to Encabezado_SGCI_V2.
        Dim filaExcel As Integer = 9
        Dim noEmbarque As String = ""
        Dim Cliente As String = ""
        Dim carta_porte As String = ""
        Dim Transportista As String = ""
        Dim Chofer As String = ""
        Dim Destino As String = ""
        Dim Marca As String = ""
        ' Running totals, filled while the detail rows are read and written to the totals row.
        Dim contadorPiezasT As Integer = 0
        Dim contadorCajasT As Integer = 0

        ' Light gray fill used for every label cell and for the header and totals rows.
        Dim gris As System.Drawing.Color
        gris = Color.FromArgb(0, 217, 217, 217)

        Dim excels As New Excel.Application()
        excels.Visible = True
        excels.WindowState = Excel.XlWindowState.xlMinimized
        excels.WindowState = Excel.XlWindowState.xlMaximized
        ' Wait cursor and Interactive = False keep the user from editing while cells are filled;
        ' both are restored just before printing.
        excels.Cursor = Excel.XlMousePointer.xlWait
        excels.Interactive = False

        Dim libro As Excel.Workbook
        libro = excels.Workbooks.Add
        Dim Hoja As Excel.Worksheet
        Hoja = libro.Worksheets.Add

        ' Activating each window in turn leaves the last one as the active window.
        For Each wn As Excel.Window In excels.Windows
            wn.Activate()
        Next

        ' Arguments are passed through unchanged to the shared header routine.
        Encabezado_SGCI_V2(Hoja, "LISTA DE EMPAQUE", 1, "LISTA DE EMPAQUE", "VFF-PRT-REG-014", "10/10/2019", "29/12/2025", "04", 1, 1, 5, 29)

        Dim noManifiesto As Integer = 0
        ' The manifest id goes into both SQL statements and is also shown as the shipment number
        ' cell.
        noManifiesto = folio

        Dim strSQLEncabezado As New SqlConnection
        strSQLEncabezado.ConnectionString = conection
        strSQLEncabezado.Open()

        ' ISNULL turns a missing driver from the left join into a single space, so that column can
        ' be assigned to a String.
        Dim CmdEncabezado As New SqlCommand("SELECT ISNULL(CC.Nombre_Chofer,' ')Nombre_Chofer, M.* FROM Manifiestos M left join Catalogo_Choferes CC on m.Id_Chofer=CC.Id_Chofer WHERE Id_Manifiesto = " & noManifiesto & "", strSQLEncabezado)
        Dim drEncabezado As SqlDataReader = CmdEncabezado.ExecuteReader()

        ' With no matching manifest the strings stay empty and Fecha keeps whatever value it
        ' already had; with several rows the last one wins. Any other NULL column would fail the
        ' implicit conversion to String.
        While drEncabezado.Read
            noEmbarque = drEncabezado("No_Pedido")
            Transportista = drEncabezado("Transportista")
            carta_porte = drEncabezado("Cporte")
            Cliente = drEncabezado("Cliente")
            Chofer = drEncabezado("Nombre_Chofer")
            Destino = drEncabezado("PaisDestino")
            Marca = drEncabezado("MarcayModelo")
            Fecha = drEncabezado("Fecha_Embarque")
        End While

        ' Closing the connection also ends the open reader on it.
        strSQLEncabezado.Close()

        Hoja.Cells(filaExcel, 1) = "Llenar los espacios con la información requerida cada vez que un embarque es completado."

        filaExcel += 2

        Hoja.Cells(filaExcel, 1) = "Fecha de Envío"
        Hoja.Cells(filaExcel, 1).Font.Name = "Calibri"
        Hoja.Cells(filaExcel, 1).Interior.Color = gris
        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 3)).Merge()
        ' The date is written as yyyy-MM-dd text, which Excel parses as a date, and this format
        ' then displays it as day, full month name and year.
        Hoja.Cells(filaExcel, 4).NumberFormat = "dd-mmmm-yyyy"
        Hoja.Cells(filaExcel, 4) = Format(Fecha, "yyyy-MM-dd")
        Hoja.Cells(filaExcel, 4).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Hoja.Range(Hoja.Cells(filaExcel, 4), Hoja.Cells(filaExcel, 6)).Merge()
        Hoja.Cells(filaExcel, 7) = "Número de embarque"
        Hoja.Cells(filaExcel, 7).Font.Name = "Calibri"
        Hoja.Cells(filaExcel, 7).Interior.Color = gris
        Hoja.Range(Hoja.Cells(filaExcel, 7), Hoja.Cells(filaExcel, 9)).Merge()
        Hoja.Cells(filaExcel, 10) = noManifiesto
        Hoja.Cells(filaExcel, 10).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Hoja.Range(Hoja.Cells(filaExcel, 10), Hoja.Cells(filaExcel, 12)).Merge()

        ' Each label/value row is a 12-column grid: label merged over columns 1–3 and value over
        ' 4–12, boxed with thin borders.
        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous

        filaExcel += 1

        Hoja.Cells(filaExcel, 1) = "Cliente"
        Hoja.Cells(filaExcel, 1).Font.Name = "Calibri"
        Hoja.Cells(filaExcel, 1).Interior.Color = gris
        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 3)).Merge()
        Hoja.Cells(filaExcel, 4) = Cliente
        Hoja.Range(Hoja.Cells(filaExcel, 4), Hoja.Cells(filaExcel, 12)).Merge()

        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous

        filaExcel += 1

        Hoja.Cells(filaExcel, 1) = "Compañia Transportista"
        Hoja.Cells(filaExcel, 1).Font.Name = "Calibri"
        Hoja.Cells(filaExcel, 1).Interior.Color = gris
        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 3)).Merge()
        Hoja.Cells(filaExcel, 4) = Transportista
        Hoja.Range(Hoja.Cells(filaExcel, 4), Hoja.Cells(filaExcel, 12)).Merge()

        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous

        filaExcel += 1

        Hoja.Cells(filaExcel, 1) = "Carta Porte"
        Hoja.Cells(filaExcel, 1).Font.Name = "Calibri"
        Hoja.Cells(filaExcel, 1).Interior.Color = gris
        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 3)).Merge()
        Hoja.Cells(filaExcel, 4) = carta_porte
        Hoja.Range(Hoja.Cells(filaExcel, 4), Hoja.Cells(filaExcel, 12)).Merge()

        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous

        filaExcel += 1

        Hoja.Cells(filaExcel, 1) = "Datos del Conductor"
        Hoja.Cells(filaExcel, 1).Font.Name = "Calibri"
        Hoja.Cells(filaExcel, 1).Interior.Color = gris
        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 3)).Merge()
        Hoja.Cells(filaExcel, 4) = Chofer
        Hoja.Range(Hoja.Cells(filaExcel, 4), Hoja.Cells(filaExcel, 12)).Merge()

        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        filaExcel += 1

        Hoja.Cells(filaExcel, 1) = "Destino"
        Hoja.Cells(filaExcel, 1).Font.Name = "Calibri"
        Hoja.Cells(filaExcel, 1).Interior.Color = gris
        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 3)).Merge()
        Hoja.Cells(filaExcel, 4) = Destino
        Hoja.Range(Hoja.Cells(filaExcel, 4), Hoja.Cells(filaExcel, 12)).Merge()

        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous

        filaExcel += 1

        Hoja.Cells(filaExcel, 1) = "Marca y Modelo del Camión"
        Hoja.Cells(filaExcel, 1).Font.Name = "Calibri"
        Hoja.Cells(filaExcel, 1).Interior.Color = gris
        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 3)).Merge()
        Hoja.Cells(filaExcel, 4) = Marca
        Hoja.Range(Hoja.Cells(filaExcel, 4), Hoja.Cells(filaExcel, 12)).Merge()

        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous

        ' Leaves row 18 blank. The product table header takes rows 19 and 20, since the header
        ' block ran from row 11 to row 17.
        filaExcel += 2

        Hoja.Cells(filaExcel, 1) = "Descripción del Producto"
        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel + 1, 4)).Merge()

        Hoja.Cells(filaExcel, 5) = "Lote"
        Hoja.Range(Hoja.Cells(filaExcel, 5), Hoja.Cells(filaExcel + 1, 6)).Merge()

        Hoja.Range(Hoja.Cells(filaExcel, 7), Hoja.Cells(filaExcel + 1, 7)).Merge()
        Hoja.Cells(filaExcel, 7) = "Cantidad" & vbLf & "de Piezas"

        Hoja.Range(Hoja.Cells(filaExcel, 8), Hoja.Cells(filaExcel + 1, 8)).Merge()
        Hoja.Cells(filaExcel, 8) = "Cantidad" & vbLf & "de Cajas"

        ' The Cajas Combinadas heading spans columns 9–10 on the first header row, with SÍ and NO
        ' sub-headings under it on the second.
        Hoja.Cells(filaExcel, 9) = "Cajas Combinadas"
        Hoja.Range(Hoja.Cells(filaExcel, 9), Hoja.Cells(filaExcel, 10)).Merge()
        Hoja.Cells(filaExcel + 1, 9) = "SÍ"
        Hoja.Cells(filaExcel + 1, 10) = "NO"

        Hoja.Cells(filaExcel, 11) = "Lotes"
        Hoja.Range(Hoja.Cells(filaExcel, 11), Hoja.Cells(filaExcel + 1, 12)).Merge()

        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel + 1, 12)).Font.Name = "Calibri"
        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel + 1, 12)).Interior.Color = gris
        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel + 1, 12)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel + 1, 12)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel + 1, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous

        ' Detail rows start at row 21: 9 + 2 + 6 header rows + 2 + 2 table header rows.
        filaExcel += 2

        '-------Vamos a generar la consulta para sacar la información que requerimos

        Dim conn As New SqlConnection
        ' A separate connection is opened for the detail batch, since the header connection is
        ' already closed.
        conn.ConnectionString = conection
        conn.Open()

        ' For each product and lot found in non-mixed boxes of this manifest, the cursor writes
        ' one row to @Final. Pieces are No_Caja*Piezas_Requeridas from plain boxes plus No_Piezas
        ' of the same product and lot packed inside mixed boxes. A product and lot that appears
        ' only in mixed boxes gets no row. Renglon=1 keeps only mixed-box piece entries whose lot
        ' equals the box's own lot. When such an entry joins (only the first mixed box's, so a lot
        ' packed in several mixed boxes still gets one row), the row is flagged 'SI' and Lotes
        ' lists every lot in that box as "lot / pieces" joined by ",LF". STUFF drops the leading
        ' three characters, the first ",LF".
        Dim cmd As New SqlCommand("declare @id_Manifiesto int =" & noManifiesto & "; /*--Cambiar id manifiesto*/ declare @tmpPiezas as table(id_CajasPallet int, Lote nvarchar(50),Codigo_Presentacion nvarchar(50),No_Piezas int, Renglon int) /*--tabla intermedia*/ declare @Final as table(Descripción nvarchar(150),Lote nvarchar(50) ,Piezas int ,Cajas int, Combinada nvarchar(20),Lotes nvarchar(max))/*--tabla final*/ declare @Codigo_Cajas as nvarchar(100),@loteCaja as nvarchar(60),@no_cajas as int, @piezas_caja as int, @id_CajasPallet as int, @lotePiezas as nvarchar(60),@codigoPiezas as nvarchar(60),@no_piezas_piezas as int, @renglon as int /*--variables para el cursor*/ ;with Piezas_Lote as ( select pc.id_cajasPallet,pc.Lote,pc.Codigo_Presentacion,pc.No_Piezas, /*ROW_NUMBER() over (partition by (select Lote from cajas_Pallet where id_cajaPallet=pc.id_CajasPallet) order by /*pc.no_Piezas desc,*/pc.lote asc)*/case when (select Lote from cajas_Pallet where id_cajaPallet=pc.id_CajasPallet)=pc.lote then 1 else 0 end as Renglon  from Piezas_Cajas pc where id_pallet in(select Id_Pallet from detalle_manifiesto where Id_Manifiesto=@id_Manifiesto) and (select count(caj.Id_CajaPallet)from Cajas_Pallet caj where caj.Id_CajaPallet=pc.Id_CajasPallet and caj.Caja_Combinada='SI')>0 ) insert into @tmpPiezas select * from Piezas_Lote where Renglon=1; declare cajas cursor for  with Cajas_NO_Combinadas as( select Codigo_Presentacion,lote,sum(No_Caja)No_Cajas, SUM(no_Piezas)Piezas from cajas_pallet where Id_Pallet in(select Id_Pallet from detalle_manifiesto where Id_Manifiesto=@id_Manifiesto)  and Caja_Combinada='NO' group by Codigo_Presentacion, Lote) " &
                                    "select cnc.*,isnull(tp.id_CajasPallet,0)id_CajasPallet,tp.Lote,tp.Codigo_Presentacion,tp.No_Piezas,tp.Renglon from cajas_NO_Combinadas cnc left join @tmpPiezas tp on cnc.Lote=tp.Lote and cnc.codigo_Presentacion=tp.Codigo_Presentacion and tp.id_CajasPallet=(select min(t.id_CajasPallet) from @tmpPiezas t where t.Lote=tp.Lote and t.Codigo_Presentacion=tp.Codigo_Presentacion) order by cnc.Codigo_Presentacion,cnc.Lote open cajas /*------------------------------------abrimos el cursor------------------------------------*/ fetch next  from cajas into @Codigo_Cajas,@loteCaja,@no_cajas,@piezas_caja,@id_CajasPallet,@lotePiezas,@codigoPiezas,@no_piezas_piezas,@renglon while @@FETCH_STATUS = 0 BEGIN IF @id_CajasPallet=0 /*------------------------------------If cajasPallet=0------------------------------------*/ begin with xyz as ( select Pres.Descripcion,Lote,sum(CP.No_Caja*CP.Piezas_Requeridas)Piezas, sum(No_Caja)Cajas, 'NO' as Caja_Combinada,'' as lotes from cajas_pallet CP inner join Catalogo_Presentaciones Pres on Pres.Codigo_Presentacion=CP.Codigo_Presentacion where CP.Codigo_Presentacion=@Codigo_Cajas and CP.Lote=@loteCaja  and Id_Pallet in (select Id_Pallet from detalle_manifiesto where Id_Manifiesto=@id_Manifiesto) and Caja_Combinada='NO' group by Pres.Descripcion,Lote UNION ALL /*----aquí va para que sume las piezas que vayan combinadas en otras cajas*/select Pres.Descripcion,PC.Lote,sum(PC.No_Piezas)Piezas, sum(case when Caja_Combinada='SI' and CP.Lote=@loteCaja then CP.No_Caja else 0 end)Cajas, 'NO' as Caja_Combinada,'' from Piezas_Cajas PC inner join Catalogo_Presentaciones Pres on Pres.Codigo_Presentacion=PC.Codigo_Presentacion inner join Cajas_Pallet CP on PC.Id_CajasPallet=CP.Id_CajaPallet where PC.Codigo_Presentacion=@Codigo_Cajas and PC.Lote=@loteCaja and CP.Id_Pallet in (select Id_Pallet from detalle_manifiesto where Id_Manifiesto=@id_Manifiesto) and CP.Caja_Combinada='SI' group by Pres.Descripcion,PC.Lote) /*---xyz*/ /*---aquí termina*/ insert into @Final select Descripcion,Lote,sum(Piezas)Piezas,sum(cajas)Cajas,'NO' as Combinada,''Lotes from xyz group by Descripcion, Lote end ELSE/*------------------------------------ELSE------------------------------------*/ begin with abc as (select Pres.Descripcion,Lote,sum(CP.No_Caja*CP.Piezas_Requeridas)Piezas, sum(No_Caja)Cajas, 'NO' as Caja_Combinada from cajas_pallet CP inner join Catalogo_Presentaciones Pres on Pres.Codigo_Presentacion=CP.Codigo_Presentacion where CP.Codigo_Presentacion=@Codigo_Cajas and CP.Lote=@loteCaja and Id_Pallet in (select Id_Pallet from detalle_manifiesto where Id_Manifiesto=@id_Manifiesto) and Caja_Combinada='NO' group by Pres.Descripcion,Lote union all /*-------UNION-------*/ select Pres.Descripcion,PC.Lote,sum(PC.No_Piezas)Piezas, sum(case when Caja_Combinada='SI' and CP.Lote=@loteCaja then CP.No_Caja else 0 end)Cajas, 'NO' as Caja_Combinada from Piezas_Cajas PC inner join Catalogo_Presentaciones Pres on Pres.Codigo_Presentacion=PC.Codigo_Presentacion inner join Cajas_Pallet CP on PC.Id_CajasPallet=CP.Id_CajaPallet where PC.Codigo_Presentacion=@Codigo_Cajas and PC.Lote=@loteCaja and CP.Id_Pallet in (select Id_Pallet from detalle_manifiesto where Id_Manifiesto=@id_Manifiesto) group by Pres.Descripcion,PC.Lote) insert into @Final select Descripcion,Lote,sum(Piezas)Piezas,sum(cajas)Cajas,'SI' as Combinada,stuff((select CONCAT(',LF', Lote , ' / ' , No_Piezas)from Piezas_cajas where id_CajasPallet=@id_CajasPallet order by Lote asc for XML PATH('')),1,3, '')Lotes from abc group by Descripcion,Lote end/*------------------------------------End If------------------------------------*/ fetch next  from cajas into @Codigo_Cajas,@loteCaja,@no_cajas,@piezas_caja,@id_CajasPallet,@lotePiezas,@codigoPiezas,@no_piezas_piezas,@renglon END CLOSE cajas/*------------------------------------Cerramos el cursor------------------------------------*/ DEALLOCATE cajas select * from @Final", conn)
        ' The batch's last statement returns @Final, with columns Descripción, Lote, Piezas,
        ' Cajas, Combinada and Lotes.
        Dim dr As SqlDataReader = cmd.ExecuteReader()

        While dr.Read
            Hoja.Range(Hoja.Cells(filaExcel, 5), Hoja.Cells(filaExcel, 12)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

            Hoja.Cells(filaExcel, 1) = dr("Descripción")
            Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 4)).Merge()

            ' The leading apostrophe stores the lot as text, so numeric-looking lots keep leading
            ' zeros and are not turned into numbers.
            Hoja.Cells(filaExcel, 5) = "'" & dr("Lote")
            Hoja.Range(Hoja.Cells(filaExcel, 5), Hoja.Cells(filaExcel, 6)).Merge()

            ' The "#,##" format adds thousands separators, so 12500 shows as 12,500. A value of 0
            ' shows as an empty cell.
            Hoja.Cells(filaExcel, 7).NumberFormat = "#,##"
            Hoja.Cells(filaExcel, 7) = dr("Piezas")

            Hoja.Cells(filaExcel, 8) = dr("Cajas")

            ' The batch only emits 'NO' or 'SI'. A plain row gets X under SÍ and a check under NO,
            ' and its Lotes cell is struck through with a diagonal.
            If dr("Combinada") = "NO" Then
                Hoja.Cells(filaExcel, 9) = "X"
                Hoja.Cells(filaExcel, 10) = "✓"
                Hoja.Range(Hoja.Cells(filaExcel, 11), Hoja.Cells(filaExcel, 12)).Merge()
                Hoja.Range(Hoja.Cells(filaExcel, 11), Hoja.Cells(filaExcel, 12)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous

            ElseIf dr("Combinada") = "SI" Then
                Hoja.Cells(filaExcel, 9) = "✓"
                Hoja.Cells(filaExcel, 10) = "X"
                ' Taller row so the multi-line lot breakdown in columns 11–12 has room.
                Hoja.Rows(filaExcel).RowHeight = 30


                ' ",LF" is a literal three-character separator from the SQL, not a line break. For
                ' example "A1 / 10,LFB2 / 5" becomes "A1 / 10 pzas", a line feed, then "B2 / 5
                ' pzas".
                Hoja.Cells(filaExcel, 11) = Replace(dr("Lotes"), ",LF", " pzas" & vbLf) & " pzas"
                Hoja.Range(Hoja.Cells(filaExcel, 11), Hoja.Cells(filaExcel, 12)).Merge()
                Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 12)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            End If
            Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous

            ' The totals come from the same values written to the sheet, using implicit numeric
            ' conversion of the reader fields.
            contadorPiezasT = contadorPiezasT + dr("Piezas")
            contadorCajasT = contadorCajasT + dr("Cajas")
            filaExcel += 1
        End While

        conn.Close()

        ' The totals row sits right after the last detail row. With no detail rows it lands on row
        ' 21.
        Hoja.Cells(filaExcel, 1) = "Totales:"
        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 12)).Interior.Color = gris
        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 4)).Merge()
        Hoja.Range(Hoja.Cells(filaExcel, 5), Hoja.Cells(filaExcel, 6)).Merge()
        ' The Lote cells and columns 9–12 of the totals row are crossed with a diagonal, since
        ' only pieces and boxes have totals.
        Hoja.Range(Hoja.Cells(filaExcel, 5), Hoja.Cells(filaExcel, 6)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous


        Hoja.Range(Hoja.Cells(filaExcel, 11), Hoja.Cells(filaExcel, 12)).Merge()


        Hoja.Range(Hoja.Cells(filaExcel, 9), Hoja.Cells(filaExcel, 12)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous

        Hoja.Range(Hoja.Cells(filaExcel, 5), Hoja.Cells(filaExcel, 12)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 12)).Font.Bold = True

        Hoja.Cells(filaExcel, 7).NumberFormat = "#,##"
        Hoja.Cells(filaExcel, 7) = contadorPiezasT
        ' Unlike detail rows, the totals box count also gets the thousands-separator format.
        Hoja.Cells(filaExcel, 8).NumberFormat = "#,##"
        Hoja.Cells(filaExcel, 8) = contadorCajasT

        ' Three blank rows are left above the signature lines, which are drawn as top borders on
        ' merged cells.
        filaExcel += 4

        Hoja.Cells(filaExcel, 2) = "Realizó"
        Hoja.Range(Hoja.Cells(filaExcel, 2), Hoja.Cells(filaExcel, 4)).Merge()
        Hoja.Range(Hoja.Cells(filaExcel, 2), Hoja.Cells(filaExcel, 4)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Hoja.Range(Hoja.Cells(filaExcel, 2), Hoja.Cells(filaExcel, 4)).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        Hoja.Cells(filaExcel, 9) = "Revisó"
        Hoja.Range(Hoja.Cells(filaExcel, 9), Hoja.Cells(filaExcel, 11)).Merge()
        Hoja.Range(Hoja.Cells(filaExcel, 9), Hoja.Cells(filaExcel, 11)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Hoja.Range(Hoja.Cells(filaExcel, 9), Hoja.Cells(filaExcel, 11)).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous

        filaExcel += 3

        ' A full-width, centered italic row is prepared three rows below the signatures.
        Hoja.Cells(filaExcel, 1).Font.Italic = True
        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 12)).Merge()
        Hoja.Range(Hoja.Cells(filaExcel, 1), Hoja.Cells(filaExcel, 12)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

        'EXCEL
        Hoja.PageSetup.PrintArea = Hoja.UsedRange().Address
        ' Letter, portrait, with 1.5 cm side margins and 2 cm top margin.
        Hoja.PageSetup.Orientation = Excel.XlPageOrientation.xlPortrait
        Hoja.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperLetter
        Hoja.PageSetup.LeftMargin = excels.CentimetersToPoints(1.5)
        Hoja.PageSetup.RightMargin = excels.CentimetersToPoints(1.5)
        Hoja.PageSetup.TopMargin = excels.CentimetersToPoints(2)
        Hoja.PageSetup.CenterHorizontally = True
        ' Zoom must be False for FitToPagesWide to take effect. Here it scales the print area to
        ' one page across.
        Hoja.PageSetup.Zoom = False
        Hoja.PageSetup.FitToPagesWide = 1 'ancho
        ' Input is re-enabled before the keystrokes, since a non-interactive Excel would not act
        ' on them.
        excels.Cursor = Excel.XlMousePointer.xlDefault
        excels.Interactive = True
        excels.WindowState = Excel.XlWindowState.xlMinimized
        excels.WindowState = Excel.XlWindowState.xlMaximized
        ' Application.SendKeys goes to the active application. The minimize/maximize pair just
        ' before it brings Excel's window forward, and Ctrl+P then opens Excel's print command on
        ' the new sheet.
        excels.SendKeys("^p")
        excels.SendKeys("{NUMLOCK}")
#End Region

    End Sub

End Class
