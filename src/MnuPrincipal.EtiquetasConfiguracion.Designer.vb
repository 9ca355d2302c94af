Partial Class MnuPrincipal
    Inherits System.Windows.Forms.Form

    Public WithEvents MnuProgLC As System.Windows.Forms.Label
    Public WithEvents MnuProLC As System.Windows.Forms.Label
    Public WithEvents MnuRepLC As System.Windows.Forms.Label
    Public WithEvents MnuHerrLC As System.Windows.Forms.Label
    Public WithEvents MnuProgLCFC As System.Windows.Forms.Label
    Public WithEvents MnuRepLCFC As System.Windows.Forms.Label
    Public WithEvents MnuProLCFC As System.Windows.Forms.Label
    Public WithEvents MnuHerrLCFG As System.Windows.Forms.Label
    Public WithEvents MnuConLCFG As System.Windows.Forms.Label
    Public WithEvents MnuCatLCFG As System.Windows.Forms.Label
End Class
