Public Class FrmContenedor
    ' Panel de inicio en blanco que MnuPrincipal y FrmListadoPedidos muestran dentro de PanelContenedor.
End Class
