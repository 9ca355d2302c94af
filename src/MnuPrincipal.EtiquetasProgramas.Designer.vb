Partial Class MnuPrincipal
    Inherits System.Windows.Forms.Form

    Public WithEvents MnuProgLProg As System.Windows.Forms.Label
    Public WithEvents MnuRepLProg As System.Windows.Forms.Label
    Public WithEvents MnuProLProg As System.Windows.Forms.Label
    Public WithEvents MnuHerrLProg As System.Windows.Forms.Label
    Public WithEvents MnuConfLProg As System.Windows.Forms.Label
    Public WithEvents MnuCatLProg As System.Windows.Forms.Label
    Public WithEvents MnuProgL As System.Windows.Forms.Label
    Public WithEvents MnuRepL As System.Windows.Forms.Label
    Public WithEvents MnuProL As System.Windows.Forms.Label
    Public WithEvents MnuHerrL As System.Windows.Forms.Label
    Public WithEvents MnuConfL As System.Windows.Forms.Label
    Public WithEvents MnuCatL As System.Windows.Forms.Label
End Class
