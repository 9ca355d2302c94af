' Combos cleared with Text = "": under Mono that keeps their selection, so picking the same
' item again for the next record changed nothing and the record was saved blank.

Public Class ClearedCombosTests
    Implements IDisposable

    Private ReadOnly F As GalbeRen.My.MyProject.MyForms = GalbeRen.My.MyProject.Forms
    Private ReadOnly U As String = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()

    Public Sub New()
        Ui.Watch()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.CloseForms()
    End Sub

    ' Catálogos › Materiales: two products saved in a row with the same Tipo, Familia and Unidad both store them.
    <Fact>
    Public Sub Materiales_DosProductosSeguidosGuardanLaMismaFamiliaTipoYUnidad()
        Dim unidad As String = Nothing
        GalbeRen.Modulo.FamiliaAlmacen = "EMPAQUE Y EMBALAJE"   ' as Catálogos › Materiales › Materiales de Empaque opens it
        Ui.InDialog(Of GalbeRen.FrmMateriales)(AddressOf F.FrmMateriales.ShowDialog,
                    Sub(m)
                        unidad = CStr(m.CmbUnidadMedida.Items(0))
                        For Each n In {1, 2}
                            m.TxtCodigoInterno.Text = "M" & n & U
                            m.TxtProducto.Text = "CAJA " & n & U
                            ' A pick from each list sets its SelectedIndex.
                            m.CmbTipoProducto.SelectedIndex = 1
                            m.CmbFamilia.SelectedIndex = 3
                            m.CmbUnidadMedida.SelectedIndex = 0
                            m.BtnGuardar.PerformClick()
                        Next
                    End Sub)
        For Each n In {1, 2}
            Assert.Equal("M. Envasado", CStr(Ui.Scalar("SELECT Calidad_Producto FROM Catalogo_Productos WHERE CodigoInterno = @p0", "M" & n & U)))
            Assert.Equal("Empaque Y Embalaje", CStr(Ui.Scalar("SELECT Familia_Producto FROM Catalogo_Productos WHERE CodigoInterno = @p0", "M" & n & U)))
            Assert.Equal(unidad, CStr(Ui.Scalar("SELECT U.Unidad_Medida FROM Catalogo_Productos P JOIN Catalogo_UnidadMedida U ON U.Id_UnidadMedida = P.Id_UnidadMedida WHERE P.CodigoInterno = @p0", "M" & n & U)))
        Next
    End Sub

    ' Catálogos › Materiales: a product stored with no unit (unit id 0, as Guardar stores it without one) lists no
    ' unit, not the unit of the product listed above it.
    <Fact>
    Public Sub Materiales_ProductoSinUnidadNoMuestraLaDelAnterior()
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Familia_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto, CodigoInterno) VALUES (@p0, 'EMPAQUE Y EMBALAJE', 'M. Envasado', 1002, 'ACTIVO', @p1), (@p2, 'EMPAQUE Y EMBALAJE', 'M. Envasado', 0, 'ACTIVO', @p3)", "CAJA A" & U, "A" & U, "CAJA B" & U, "B" & U)
        Dim unidades As String() = Nothing
        GalbeRen.Modulo.FamiliaAlmacen = "EMPAQUE Y EMBALAJE"
        Ui.InDialog(Of GalbeRen.FrmMateriales)(AddressOf F.FrmMateriales.ShowDialog,
                    Sub(m)
                        ' Enter in the search box lists the products that match its text.
                        m.TextBox1.Text = U
                        Ui.Raise(m.TextBox1, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                        unidades = m.Datos_Productos.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(5).Value)).ToArray()
                    End Sub)
        Assert.Equal({"LIBRAS", ""}, unidades)
    End Sub
End Class
