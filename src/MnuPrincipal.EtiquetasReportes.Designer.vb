Partial Class MnuPrincipal
    Inherits System.Windows.Forms.Form

    Public WithEvents MnuHerrLP As System.Windows.Forms.Label
    Public WithEvents MnuConfLP As System.Windows.Forms.Label
    Public WithEvents MnuCatLP As System.Windows.Forms.Label
    Public WithEvents MnuProgLR As System.Windows.Forms.Label
    Public WithEvents MnuRepLR As System.Windows.Forms.Label
    Public WithEvents MnuProLR As System.Windows.Forms.Label
    Public WithEvents MnuHerrLR As System.Windows.Forms.Label
    Public WithEvents MnuConfLR As System.Windows.Forms.Label
    Public WithEvents MnuCatLR As System.Windows.Forms.Label
End Class
