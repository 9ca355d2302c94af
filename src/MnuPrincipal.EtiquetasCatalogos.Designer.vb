Partial Class MnuPrincipal
    Inherits System.Windows.Forms.Form

    Public WithEvents MnuCatLC As Label
    Public WithEvents MnuConfigLC As Label
End Class
