' The week's grid of FrmSolicitudFruta is rebuilt by its delivery dialog while the
' grid's button cell is current.
Imports System.Reflection

Public Class SolicitudFrutaDialogTests
    Implements IDisposable

    Private ReadOnly F As GalbeRen.My.MyProject.MyForms = GalbeRen.My.MyProject.Forms

    Public Sub New()
        Ui.Watch()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.OnDialog = Nothing
        Ui.CloseForms()
    End Sub

    ' A delivery line added from the DETALLE ENTREGA cell rebuilds the week, and the week repaints after the dialog closes.
    <Fact>
    Public Sub DetalleEntrega_LineaAgregadaRehaceYRepintaLaSemana()
        Dim sf = F.FrmSolicitudFruta, dia = New Date(2025, 7, 9), hecho = False
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is GalbeRen.FrmSeleccionarSemana Then
                              Dim ss = F.FrmSeleccionarSemana, g = ss.Datos_Peridoos
                              ss.ComboBox2.SelectedItem = ss.ComboBox2.Items.Cast(Of Object).First(Function(a) CInt(a) = dia.Year)
                              g.CurrentCell = g(1, g.Rows.Cast(Of DataGridViewRow).First(Function(r) CDate(r.Cells(2).Value) <= dia AndAlso CDate(r.Cells(3).Value) >= dia).Index)
                              Raise(g, "OnClick")
                              ss.BtnSeleccionar.PerformClick()
                          ElseIf TypeOf d Is GalbeRen.FrmDetalleSolicitudfruta AndAlso Not hecho Then
                              hecho = True
                              Dim ds = F.FrmDetalleSolicitudfruta
                              ds.CmbTfruta.Text = "PRIMERA" : ds.txtPrecio.Text = "12.5" : ds.Txttoneladas.Text = "3"
                              ds.CmbOrigen.SelectedIndex = 0
                              ' Clicked after this tick, so that the message boxes it may show are answered.
                              d.BeginInvoke(Sub()
                                                ds.BtnAgregarPresentacion.PerformClick()
                                                d.Close()
                                            End Sub)
                          ElseIf Not TypeOf d Is GalbeRen.FrmDetalleSolicitudfruta Then
                              d.Close()
                          End If
                      End Sub
        sf.Show()
        sf.BtnSeleccionar.PerformClick()
        Dim p = sf.DatosPedidos, id = CInt(p(0, 0).Value)
        ' Under Mono the grid raises CellClick from its mouse-down, while the button cell is still pressed.
        Dim rc = p.GetCellDisplayRectangle(12, 0, False)
        Raise(p, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, rc.X + 5, rc.Y + 5, 0))
        Assert.True(hecho)
        Assert.Empty(Ui.Messages)
        Ui.Pump()
        Assert.Equal(14, p.ColumnCount)
        Assert.Equal(id, CInt(p(0, 0).Value))
        Assert.True(CInt(Ui.Scalar("SELECT COUNT(*) FROM BD_BIODataWareHouseBraroTra.dbo.Dim_DetalleProyeccionfruta WHERE Id_FactProyeccion = @p0", id)) > 0)
    End Sub
End Class
