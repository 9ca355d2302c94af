' Exports the fixed-asset catalogue to a new, visible Excel workbook, either every asset or only
' those of one classification. Load fills the classification combo box from the classification
' catalogue. The combo's TextChanged and LostFocus handlers turn the chosen name into the numeric
' id kept in IClasificacion, and the two option handlers set op. BtnAceptar_Click reads op, and
' for option 2 also IClasificacion, then builds the sheet with a title row, a header in row 3 and
' one row per asset from row 4, looking up the provider and classification names separately for
' each asset.
Imports Microsoft.Office.Interop

Public Class ConsExpActivoFijo

    ''' <summary>
    ''' One data context shared by every query in the form, from filling the combo box to the
    ''' lookups made for each asset during export.
    ''' </summary>
    Dim conexion As New EnlaceDatos
    ''' <summary>
    ''' Export scope set by the option controls: 1 exports every asset, and 2 exports only assets
    ''' whose classification id is IClasificacion. Any other value makes BtnAceptar_Click do
    ''' nothing. It starts at 1, so the full export runs if no option is clicked.
    ''' </summary>
    Dim op As Integer = 1
    ''' <summary>
    ''' Id of the classification whose name was last matched from the combo box text. It stays 0
    ''' until a match is found, and keeps its previous value when the text matches no name.
    ''' </summary>
    Dim IClasificacion As Integer = 0

    ''' <summary>
    ''' Fills the combo with each classification's name, in the order the query returns them. When
    ''' the catalogue is empty, the combo is left untouched.
    ''' </summary>
    Private Sub consultar_clasificacion()
        Dim idsClasificacion = From cons In conexion.Catalogo_ClasificacionActivos Select cons.Id_Clasificacion
        Dim NumeroFilas = idsClasificacion.Count
        ' Rows are counted first, so the combo is cleared and refilled only when at least one
        ' classification exists.
        If NumeroFilas <> 0 Then
            CmbClasificacion.Items.Clear()
            Dim clasificaciones = (From cons In conexion.Catalogo_ClasificacionActivos Select cons).ToList
            CmbClasificacion.Items.Clear()
            For Each cons In clasificaciones
                ' Only the name is stored, so the combo handlers look the id up again by name. Two
                ' classifications with the same name resolve to a single one of them.
                CmbClasificacion.Items.Add(cons.Clasificacion)
            Next
        End If
    End Sub

    Private Sub ConsExpActivoFijo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim idsRegistro = From cons In conexion.Registro Select cons.Id_Registro
        Dim NumeroFilas = idsRegistro.Count
        If NumeroFilas <> 0 Then
            Dim registros = (From cons In conexion.Registro Select cons).ToList
            For Each cons In registros
            Next
        End If

        ' Fills the combo when the form loads, so the classification names are there before any
        ' export is requested.
        consultar_clasificacion()
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the report in a new Excel instance that is made visible at once, so the sheet can be
    ''' seen filling up. The two branches differ only in the asset query; option 2 filters on
    ''' IClasificacion.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        If op = 1 Then 'Ámbito de datos todos los activos
            Dim appExcel = New Excel.Application
            appExcel.Visible = True

            Dim libroExcel As Excel.Workbook = appExcel.Workbooks.Add
            ' Worksheets.Add inserts a new sheet into the fresh workbook, and that sheet is the
            ' one that gets named and filled.
            Dim hojaExcel As Excel.Worksheet = libroExcel.Worksheets.Add
            hojaExcel.Name = "ACTIVO FIJO"

            appExcel.ActiveWindow.DisplayGridlines = False
            'formato de paginado
            hojaExcel.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
            hojaExcel.PageSetup.LeftMargin = 0.3
            hojaExcel.PageSetup.RightMargin = 0.3

            hojaExcel.Columns.Font.Size = "9"
            ' Row 1 holds the title across A to G and a second label across H to I. The label is
            ' right-aligned so it sits at the right edge of the printed landscape page.
            hojaExcel.Columns.Range("A1:G1").Merge()
            hojaExcel.Columns.Range("H1:I1").Merge()
            hojaExcel.Range("A1:I1").Font.FontStyle = "BOLD"
            hojaExcel.Cells(1, 1) = "CATALOGO ACTIVO FIJO"
            hojaExcel.Cells(1, 8) = "FENMENO"
            hojaExcel.Range("H1:I1").HorizontalAlignment = Excel.Constants.xlRight

            ' Row 3 is the header, with bold white text on black across the nine columns A to I.
            ' Row 2 is left empty as a gap.
            hojaExcel.Range("A3:I3").Interior.Color = RGB(0, 0, 0)
            hojaExcel.Range("A3:I3").Font.Color = RGB(255, 255, 255)
            hojaExcel.Range("A3:I3").Font.FontStyle = "BOLD"
            hojaExcel.Range("A3:I3").Font.Size = 11
            hojaExcel.Cells(3, 1) = "CODIGO"
            hojaExcel.Cells(3, 2) = "FECHA"
            hojaExcel.Cells(3, 3) = "FACTURA"
            hojaExcel.Cells(3, 4) = "DESCRIPCION"
            hojaExcel.Cells(3, 5) = "MODELO"
            hojaExcel.Cells(3, 6) = "SERIE"
            hojaExcel.Cells(3, 7) = "COSTO"
            hojaExcel.Cells(3, 8) = "PROVEEDOR"
            hojaExcel.Cells(3, 9) = "CLASIFICACION"
            hojaExcel.Range("A3:I3").HorizontalAlignment = Excel.Constants.xlCenter

            ' Data starts just under the header at row 4 and moves down one row per asset; for
            ' example, the third asset in the list is written to row 6.
            Dim fila As Integer = 4
            Dim iProveedor As Integer = 0, iClasificacionAct As Integer = 0

            Dim idsActivos = From cons In conexion.Catalogo_ActivoF Select cons.Id_AFijo
            Dim NumeroFilas = idsActivos.Count
            ' With no assets the sheet keeps only its title and header rows, and AutoFit still
            ' runs.
            If NumeroFilas <> 0 Then
                Dim activos = (From cons In conexion.Catalogo_ActivoF Select cons).ToList
                For Each cons In activos
                    hojaExcel.Cells(fila, 1) = cons.Codigo
                    hojaExcel.Cells(fila, 2) = cons.Fecha
                    hojaExcel.Cells(fila, 3) = cons.Factura
                    hojaExcel.Cells(fila, 4) = cons.Descripcion_Activo
                    hojaExcel.Cells(fila, 5) = cons.Modelo
                    hojaExcel.Cells(fila, 6) = cons.Serie
                    hojaExcel.Cells(fila, 7) = cons.Monto_Original

                    ' The provider name is fetched by id for every asset. When no provider has
                    ' that id, column 8 is left empty and the rest of the row is still written.
                    ' First picks one match if several share the id.
                    iProveedor = cons.Id_Proveedor
                    Dim idsProveedor = From consp In conexion.Catalogo_ProveedoresActivos Where consp.Id_ProveedorAct = iProveedor Select consp.Id_ProveedorAct
                    Dim NumeroFilasp = idsProveedor.Count
                    If NumeroFilasp <> 0 Then
                        Dim proveedores = From consp In conexion.Catalogo_ProveedoresActivos Where consp.Id_ProveedorAct = iProveedor Select consp
                        hojaExcel.Cells(fila, 8) = proveedores.First.Razon_Social
                    End If
                    ' The classification name for column 9 is resolved the same way, with column 9
                    ' left empty when the id has no catalogue entry.
                    iClasificacionAct = cons.Id_Clasificacion
                    Dim idsClasificacion = From consp In conexion.Catalogo_ClasificacionActivos Where consp.Id_Clasificacion = iClasificacionAct Select consp.Id_Clasificacion
                    Dim NumeroFilasp2 = idsClasificacion.Count
                    If NumeroFilasp2 <> 0 Then
                        Dim clasificaciones = From consp In conexion.Catalogo_ClasificacionActivos Where consp.Id_Clasificacion = iClasificacionAct Select consp
                        hojaExcel.Cells(fila, 9) = clasificaciones.First.Clasificacion
                    End If
                    fila += 1
                Next
            End If

            '//Le aplicamos el autofit a las columnas del libro para que se vea bien
            hojaExcel.Range("A:Z").EntireColumn.AutoFit()

        ElseIf op = 2 Then 'Ámbito de datos únicamente los filtrados
            Dim appExcel = New Excel.Application
            appExcel.Visible = True

            Dim libroExcel As Excel.Workbook = appExcel.Workbooks.Add
            Dim hojaExcel As Excel.Worksheet = libroExcel.Worksheets.Add
            hojaExcel.Name = "ACTIVO FIJO"

            appExcel.ActiveWindow.DisplayGridlines = False
            'formato de paginado
            hojaExcel.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
            hojaExcel.PageSetup.LeftMargin = 0.3
            hojaExcel.PageSetup.RightMargin = 0.3

            hojaExcel.Columns.Font.Size = "9"
            hojaExcel.Columns.Range("A1:G1").Merge()
            hojaExcel.Columns.Range("H1:I1").Merge()
            hojaExcel.Range("A1:I1").Font.FontStyle = "BOLD"
            hojaExcel.Cells(1, 1) = "CATALOGO ACTIVO FIJO"
            hojaExcel.Cells(1, 8) = "FENMENO"
            hojaExcel.Range("H1:I1").HorizontalAlignment = Excel.Constants.xlRight

            hojaExcel.Range("A3:I3").Interior.Color = RGB(0, 0, 0)
            hojaExcel.Range("A3:I3").Font.Color = RGB(255, 255, 255)
            hojaExcel.Range("A3:I3").Font.FontStyle = "BOLD"
            hojaExcel.Range("A3:I3").Font.Size = 11
            hojaExcel.Cells(3, 1) = "CODIGO"
            hojaExcel.Cells(3, 2) = "FECHA"
            hojaExcel.Cells(3, 3) = "FACTURA"
            hojaExcel.Cells(3, 4) = "DESCRIPCION"
            hojaExcel.Cells(3, 5) = "MODELO"
            hojaExcel.Cells(3, 6) = "SERIE"
            hojaExcel.Cells(3, 7) = "COSTO"
            hojaExcel.Cells(3, 8) = "PROVEEDOR"
            hojaExcel.Cells(3, 9) = "CLASIFICACION"
            hojaExcel.Range("A3:I3").HorizontalAlignment = Excel.Constants.xlCenter

            Dim fila As Integer = 4
            Dim iProveedor As Integer = 0, iClasificacionAct As Integer = 0

            ' Same filter as the list query below: only assets whose classification id equals
            ' IClasificacion. If no combo text has matched yet, the filter uses id 0.
            Dim idsActivos = From cons In conexion.Catalogo_ActivoF Where cons.Id_Clasificacion = Me.IClasificacion Select cons.Id_AFijo
            Dim NumeroFilas = idsActivos.Count
            If NumeroFilas <> 0 Then
                Dim activos = (From cons In conexion.Catalogo_ActivoF Where cons.Id_Clasificacion = Me.IClasificacion Select cons).ToList
                For Each cons In activos
                    hojaExcel.Cells(fila, 1) = cons.Codigo
                    hojaExcel.Cells(fila, 2) = cons.Fecha
                    hojaExcel.Cells(fila, 3) = cons.Factura
                    hojaExcel.Cells(fila, 4) = cons.Descripcion_Activo
                    hojaExcel.Cells(fila, 5) = cons.Modelo
                    hojaExcel.Cells(fila, 6) = cons.Serie
                    hojaExcel.Cells(fila, 7) = cons.Monto_Original

                    iProveedor = cons.Id_Proveedor
                    Dim idsProveedor = From consp In conexion.Catalogo_ProveedoresActivos Where consp.Id_ProveedorAct = iProveedor Select consp.Id_ProveedorAct
                    Dim NumeroFilasp = idsProveedor.Count
                    If NumeroFilasp <> 0 Then
                        Dim proveedores = From consp In conexion.Catalogo_ProveedoresActivos Where consp.Id_ProveedorAct = iProveedor Select consp
                        hojaExcel.Cells(fila, 8) = proveedores.First.Razon_Social
                    End If
                    iClasificacionAct = cons.Id_Clasificacion
                    Dim idsClasificacion = From consp In conexion.Catalogo_ClasificacionActivos Where consp.Id_Clasificacion = iClasificacionAct Select consp.Id_Clasificacion
                    Dim NumeroFilasp2 = idsClasificacion.Count
                    If NumeroFilasp2 <> 0 Then
                        Dim clasificaciones = From consp In conexion.Catalogo_ClasificacionActivos Where consp.Id_Clasificacion = iClasificacionAct Select consp
                        hojaExcel.Cells(fila, 9) = clasificaciones.First.Clasificacion
                    End If
                    fila += 1
                Next
            End If

            '//Le aplicamos el autofit a las columnas del libro para que se vea bien
            hojaExcel.Range("A:Z").EntireColumn.AutoFit()

        End If
    End Sub

    ''' <summary>
    ''' The option handlers only record the scope; nothing is exported until BtnAceptar is clicked.
    ''' </summary>
    Private Sub Opcion1_Click(sender As Object, e As EventArgs) Handles Opcion1.Click
        op = 1
    End Sub

    Private Sub Opcion2_Click(sender As Object, e As EventArgs) Handles Opcion2.Click
        op = 2
    End Sub

    ''' <summary>
    ''' Repeats the TextChanged lookup when the combo loses focus, so IClasificacion matches the
    ''' text shown at that moment whenever that text is a known name.
    ''' </summary>
    Private Sub CmbClasificacion_LostFocus(sender As Object, e As EventArgs) Handles CmbClasificacion.LostFocus
        If CmbClasificacion.Text <> "" Then
            ' Take 1 limits the result to at most one row, and the Count check rules out the empty
            ' case, so Single below always has exactly one element.
            Dim seleccionar = From cons In conexion.Catalogo_ClasificacionActivos Where cons.Clasificacion = CmbClasificacion.Text Select cons Take 1
            If seleccionar.Count <> 0 Then
                Dim reg = seleccionar.Single
                IClasificacion = reg.Id_Clasificacion
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on every edit, so while typing, IClasificacion changes only when the current text
    ''' equals a full classification name. An empty box leaves it unchanged.
    ''' </summary>
    Private Sub CmbClasificacion_TextChanged(sender As Object, e As EventArgs) Handles CmbClasificacion.TextChanged
        If CmbClasificacion.Text <> "" Then
            Dim seleccionar = From cons In conexion.Catalogo_ClasificacionActivos Where cons.Clasificacion = CmbClasificacion.Text Select cons Take 1
            If seleccionar.Count <> 0 Then
                Dim reg = seleccionar.Single
                IClasificacion = reg.Id_Clasificacion
            End If
        End If
    End Sub

End Class
