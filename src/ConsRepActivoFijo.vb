' Exports the fixed-asset catalog to a new Excel worksheet, listing either every asset or only
' those of one classification. On load the classification combo is filled with catalog names. The
' option clicks set op, and the combo events turn the chosen name into IClasificacion.
' BtnAceptar_Click reads both fields when it filters rows, so a classification should be picked
' before exporting with option 2. With op 2 and no pick, IClasificacion stays 0.
Imports Microsoft.Office.Interop

Public Class ConsRepActivoFijo
    Private conexion As New EnlaceDatos
    Dim op As Integer = 1
    Dim IClasificacion As Integer = 0

    ''' <summary>
    ''' Adds classification names in query order; the combo events later look each name back up by
    ''' its exact text.
    ''' </summary>
    Private Sub consultar_clasificacion()
        'SELECT
        ' A nonzero count reads as True, so an empty catalog leaves the combo as it was.
        If (From cons In conexion.Catalogo_ClasificacionActivos Select cons.Id_Clasificacion).Count Then
            CmbClasificacion.Items.Clear()
            Dim lista_clasificacion As List(Of Catalogo_ClasificacionActivos) = (From cons In conexion.Catalogo_ClasificacionActivos Select cons).ToList()
            CmbClasificacion.Items.Clear()
            For Each clasificacion As Catalogo_ClasificacionActivos In lista_clasificacion
                CmbClasificacion.Items.Add(clasificacion.Clasificacion)
            Next
        End If
    End Sub


    ''' <summary>
    ''' Fills the classification combo so a filter can be chosen before exporting.
    ''' </summary>
    Private Sub ConsRepActivoFijo_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        'SELECT
        If (From cons In conexion.Registro Select cons.Id_Registro).Count Then
            Dim lista_registro As List(Of Registro) = (From cons In conexion.Registro Select cons).ToList()
            For Each registro As Registro In lista_registro
            Next
        End If
        consultar_clasificacion()
    End Sub

    Private Sub BtnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The sheet of ConsExpActivoFijo: every asset (op 1) or those of the chosen classification (op 2).
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As System.Object, e As System.EventArgs) Handles BtnAceptar.Click
        ' Starts a visible Excel instance through COM interop; the workbook stays open in that
        ' window for the user.
        Dim appExcel = New Excel.Application
        appExcel.Visible = True
        ' Workbooks.Add creates a workbook, and Worksheets.Add inserts a fresh sheet into it,
        ' which is then renamed.
        Dim hojaExcel As Excel.Worksheet = appExcel.Workbooks.Add.Worksheets.Add
        hojaExcel.Name = "REPORTE ACTIVO FIJO"
        hojaExcel.Cells(1, 1) = "REPORTE ACTIVO FIJO"
        ' The title goes in row 1 and headers in row 3, so data rows begin at row 4.
        Dim titulos() As String = {"CODIGO", "FECHA", "FACTURA", "DESCRIPCION", "MODELO", "SERIE", "COSTO", "PROVEEDOR", "CLASIFICACION"}
        For c As Integer = 0 To 8
            hojaExcel.Cells(3, c + 1) = titulos(c)
        Next
        Dim fila As Integer = 4
        ' Loads every asset and filters in memory; each kept row then runs two more queries for
        ' its provider and class names.
        For Each cons In (From a In conexion.Catalogo_ActivoF Select a).ToList
            ' Or evaluates both sides. With op 1 every row passes; with op 2 and IClasificacion 3,
            ' only assets whose Id_Clasificacion is 3 are written.
            If op = 1 Or cons.Id_Clasificacion = IClasificacion Then
                ' FirstOrDefault yields Nothing when no provider matches the asset's Id_Proveedor.
                Dim proveedor = (From p In conexion.Catalogo_ProveedoresActivos Where p.Id_ProveedorAct = cons.Id_Proveedor Select p.Razon_Social).FirstOrDefault
                Dim clase = (From k In conexion.Catalogo_ClasificacionActivos Where k.Id_Clasificacion = cons.Id_Clasificacion Select k.Clasificacion).FirstOrDefault
                ' The order must match titulos, because index c writes both the header and the
                ' value into column c + 1.
                Dim valores() As Object = {cons.Codigo, cons.Fecha, cons.Factura, cons.Descripcion_Activo, cons.Modelo, cons.Serie, cons.Monto_Original, proveedor, clase}
                For c As Integer = 0 To 8
                    hojaExcel.Cells(fila, c + 1) = valores(c)
                Next
                fila += 1
            End If
        Next
        ' Autofits columns A to Z, which covers the nine used columns A to I.
        hojaExcel.Range("A:Z").EntireColumn.AutoFit()
    End Sub

    Private Sub Opcion1_Click(sender As System.Object, e As System.EventArgs) Handles Opcion1.Click
        op = 1
    End Sub

    Private Sub Opcion2_Click(sender As System.Object, e As System.EventArgs) Handles Opcion2.Click
        op = 2
    End Sub

    ''' <summary>
    ''' Single throws if the text matches no classification or more than one. Empty text keeps the
    ''' previous IClasificacion.
    ''' </summary>
    Private Sub CmbClasificacion_LostFocus(sender As System.Object, e As System.EventArgs) Handles CmbClasificacion.LostFocus
        If CmbClasificacion.Text <> "" Then
            Dim listaClas As Catalogo_ClasificacionActivos = (From cons In conexion.Catalogo_ClasificacionActivos Where cons.Clasificacion = CmbClasificacion.Text Select cons).Single
            IClasificacion = listaClas.Id_Clasificacion
        End If
    End Sub

    ''' <summary>
    ''' Runs on every text change, so the same lookup and its Single rule apply to each intermediate
    ''' value.
    ''' </summary>
    Private Sub CmbClasificacion_TextChanged(sender As System.Object, e As System.EventArgs) Handles CmbClasificacion.TextChanged
        If CmbClasificacion.Text <> "" Then
            Dim listaClas As Catalogo_ClasificacionActivos = (From cons In conexion.Catalogo_ClasificacionActivos Where cons.Clasificacion = CmbClasificacion.Text Select cons).Single
            IClasificacion = listaClas.Id_Clasificacion
        End If

    End Sub
End Class
