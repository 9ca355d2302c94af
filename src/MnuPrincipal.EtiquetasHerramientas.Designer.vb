Partial Class MnuPrincipal
    Inherits System.Windows.Forms.Form

    Public WithEvents MnuProgLH As System.Windows.Forms.Label
    Public WithEvents MnuReportsLH As System.Windows.Forms.Label
    Public WithEvents MnuProcLH As System.Windows.Forms.Label
    Public WithEvents MnuHerrLH As System.Windows.Forms.Label
    Public WithEvents MnuConfLH As System.Windows.Forms.Label
    Public WithEvents MnuCatLH As System.Windows.Forms.Label
    Public WithEvents MnuProgLP As System.Windows.Forms.Label
    Public WithEvents MnuRepLP As System.Windows.Forms.Label
    Public WithEvents MnuProLP As System.Windows.Forms.Label
End Class
