Imports System.Data.SqlClient
''' <summary>
''' Inventario actual en maduracion: lotes de Reciba con kilos verdes aun sin procesar (Kgs_Verdes_REC -
''' Kgs_VerdesProcesados_REC), con su proveedor y el total.
''' </summary>
Public Class FrmInventarioActualMaduracion

    ''' <summary>
    ''' Columns are cleared and rebuilt on each load, so reopening the form never adds a second set
    ''' of headers.
    ''' </summary>
    Private Sub FrmInventarioActualMaduracion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Datos_Inventario.Columns.Clear()
        ' Each name is both the column key and its header, and this order must match the seven
        ' values added per row below.
        For Each col In {"LOTE", "FECHA", "PROVEEDOR", "KGS RECIBIDOS", "KGS VERDES", "KGS PROCESADOS", "KGS EN MADURACION"}
            Datos_Inventario.Columns.Add(col, col)
        Next
        Datos_Inventario.Columns(2).Width = 200
        Dim total As Decimal = 0
        Dim cn As New SqlConnection(conection)
        cn.Open()
        ' Only lots whose green kilos exceed the processed kilos are listed, oldest reception
        ' first. A lot with 500 green and 500 processed gives 0 and is left out.
        Dim cdm As New SqlCommand("SELECT R.Lote_REC, R.Fecha_Reciba_REC, CP.Nombre_Proveedor, R.Kgs_Recibidos_REC, R.Kgs_Verdes_REC, R.Kgs_VerdesProcesados_REC, R.Kgs_Verdes_REC - R.Kgs_VerdesProcesados_REC FROM Reciba R LEFT JOIN Catalogo_Proveedores CP ON CP.Id_Proveedor = R.Id_Proveedor_REC WHERE R.Kgs_Verdes_REC - R.Kgs_VerdesProcesados_REC > 0 ORDER BY R.Fecha_Reciba_REC", cn)
        Dim dr As SqlDataReader = cdm.ExecuteReader
        While dr.Read
            Datos_Inventario.Rows.Add(dr(0).ToString, Format(dr(1), "dd/MM/yyyy"), dr(2).ToString, Format(dr(3), "#,##0.00"), Format(dr(4), "#,##0.00"), Format(dr(5), "#,##0.00"), Format(dr(6), "#,##0.00"))
            ' The total adds the seventh column, the unprocessed kilos. For example, rows of 120.5
            ' and 79.5 give "200.00".
            total += dr(6)
        End While
        cn.Close()
        LblTotal.Text = "Total en maduracion: " & Format(total, "#,##0.00") & " Kgs"
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub
End Class
