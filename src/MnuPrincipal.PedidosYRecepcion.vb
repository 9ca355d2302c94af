' Main menu form that embeds child forms in PanelContenedor and gives hover feedback on its
' submenu entries. Most submenu entries are two controls whose names differ in one letter (P or
' L). Their MouseMove handlers turn both controls grey, and their MouseLeave handlers restore the
' dark resting color, so the pair highlights as one item whichever part the pointer is over.
' Several click handlers replace whatever PanelContenedor shows with a borderless form docked to
' fill it, so the panel holds one embedded form at a time. Timer1 refreshes the clock labels on
' each tick, and PictureBox33 toggles PanelIzquierdo between a wide and a narrow width.
Partial Public Class MnuPrincipal
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Dispose runs in a Try so that the base form is still disposed if disposing the component
        ' container throws.
        Try
            ' components is only disposed on an explicit Dispose call (disposing True), not during
            ' finalization, and is skipped when no components were created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally, so the base Form always releases its own handle and child controls,
            ' whatever happened above.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms

    Private WithEvents lblFecha As Label
    ''' <summary>
    ''' Holds the time text that Timer1_Tick rewrites on every tick.
    ''' </summary>
    Private WithEvents lblHora As Label

    ''' <summary>
    ''' Hover tint for the user configuration pair: moving over SubMnuUsuaPCFG greys both it and
    ''' SubMnuUsuaLCFG. MouseMove fires again on each pointer movement, so the same color is set
    ''' repeatedly while the pointer stays inside.
    ''' </summary>
    Private Sub SubMnuUsuaPCFG_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuUsuaPCFG.MouseMove
        SubMnuUsuaPCFG.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuUsuaLCFG.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Leaving either half of the SubMnuAlm pair resets both halves, so no half stays grey after
    ''' the pointer moves from one to the other and then out.
    ''' </summary>
    Private Sub SubMnuAlmLR_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuAlmLR.MouseLeave
        SubMnuAlmPR.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuAlmLR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' MouseMove rather than MouseEnter is used, so the highlight is reapplied on each movement
    ''' inside the control, including right after the other half's MouseLeave reset both.
    ''' </summary>
    Private Sub SubMnuAlmLR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuAlmLR.MouseMove
        SubMnuAlmPR.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuAlmLR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    Private Sub SubMnuAlmPR_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuAlmPR.MouseLeave
        SubMnuAlmPR.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuAlmLR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Mirrors SubMnuAlmLR_MouseMove, so the pair looks the same whichever control is hovered.
    ''' </summary>
    Private Sub SubMnuAlmPR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuAlmPR.MouseMove
        SubMnuAlmPR.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuAlmLR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The SubMnuArmPal pair follows the same two-color rule: grey (154, 154, 154) while hovered,
    ''' (7, 36, 51) at rest.
    ''' </summary>
    Private Sub SubMnuArmPalLP_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuArmPalLP.MouseLeave
        SubMnuArmPalPP.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuArmPalLP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub SubMnuArmPalLP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuArmPalLP.MouseMove
        SubMnuArmPalPP.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuArmPalLP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Embeds the pedidos listing form in PanelContenedor, replacing whatever form was shown there.
    ''' </summary>
    Private Sub SubMnuArmPalPP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuArmPalPP.Click
        ' Clearing first keeps the panel to one hosted form; Clear removes the previous child form
        ' from the panel without disposing it.
        If Me.PanelContenedor.Controls.Count > 0 Then Me.PanelContenedor.Controls.Clear()
        ' A Form must stop being top level before it can be added to another control's Controls
        ' collection; adding a top-level form throws an ArgumentException.
        FrmListadoPedidos.TopLevel = False
        ' Removing the border and title bar makes the embedded form look like part of the main
        ' window.
        FrmListadoPedidos.FormBorderStyle = FormBorderStyle.None
        ' Fill docking makes the form follow PanelContenedor's size, including when PanelIzquierdo
        ' is collapsed or expanded.
        FrmListadoPedidos.Dock = DockStyle.Fill
        PanelContenedor.Controls.Add(FrmListadoPedidos)
        ' Show is still needed after Add, because an added form stays hidden until it is shown.
        FrmListadoPedidos.Show()
    End Sub

    Private Sub SubMnuArmPalPP_ClientSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuArmPalPP.ClientSizeChanged

    End Sub

    ''' <summary>
    ''' Leaving the SubMnuArmPalPP half resets both halves, matching SubMnuArmPalLP_MouseLeave.
    ''' </summary>
    Private Sub SubMnuArmPalPP_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuArmPalPP.MouseLeave
        SubMnuArmPalPP.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuArmPalLP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub SubMnuArmPalPP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuArmPalPP.MouseMove
        SubMnuArmPalPP.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuArmPalLP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Restores the resting color on both halves of the SubMnuCom pair when the pointer leaves the
    ''' L half.
    ''' </summary>
    Private Sub SubMnuComLProg_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuComLProg.MouseLeave
        SubMnuComPProg.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuComLProg.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub SubMnuComLProg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuComLProg.MouseMove
        SubMnuComPProg.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuComLProg.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    Private Sub SubMnuComPProg_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuComPProg.MouseLeave
        SubMnuComPProg.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuComLProg.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub SubMnuComPProg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuComPProg.MouseMove
        SubMnuComPProg.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuComLProg.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The SubMnuCompras pair keeps the rule that both halves always share one color.
    ''' </summary>
    Private Sub SubMnuComprasLR_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuComprasLR.MouseLeave
        SubMnuComprasPR.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuComprasLR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub SubMnuComprasLR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuComprasLR.MouseMove
        SubMnuComprasPR.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuComprasLR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    Private Sub SubMnuComprasPR_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuComprasPR.MouseLeave
        SubMnuComprasPR.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuComprasLR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub SubMnuComprasPR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuComprasPR.MouseMove
        SubMnuComprasPR.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuComprasLR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The SubMnuDep pair uses the same colors; only the order of the two assignments differs from
    ''' the other pairs, which has no visible effect.
    ''' </summary>
    Private Sub SubMnuDepLCFG_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuDepLCFG.MouseLeave
        SubMnuDepPCFG.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuDepLCFG.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub SubMnuDepLCFG_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuDepLCFG.MouseMove
        SubMnuDepLCFG.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuDepPCFG.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    Private Sub SubMnuDepPCFG_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuDepPCFG.MouseLeave
        SubMnuDepPCFG.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuDepLCFG.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub SubMnuDepPCFG_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuDepPCFG.MouseMove
        SubMnuDepLCFG.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuDepPCFG.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Resting color for both halves of the SubMnuEtiqueta pair.
    ''' </summary>
    Private Sub SubMnuEtiquetaLP_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuEtiquetaLP.MouseLeave
        SubMnuEtiquetaPP.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuEtiquetaLP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub SubMnuEtiquetaLP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuEtiquetaLP.MouseMove
        SubMnuEtiquetaPP.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuEtiquetaLP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    Private Sub SubMnuEtiquetaPP_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuEtiquetaPP.MouseLeave
        SubMnuEtiquetaPP.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuEtiquetaLP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub SubMnuEtiquetaPP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuEtiquetaPP.MouseMove
        SubMnuEtiquetaPP.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuEtiquetaLP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The SubMnuMigSev pair follows the same hover and leave scheme.
    ''' </summary>
    Private Sub SubMnuMigSevLH_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuMigSevLH.MouseLeave
        SubMnuMigSevPH.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuMigSevLH.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub SubMnuMigSevLH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuMigSevLH.MouseMove
        SubMnuMigSevPH.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuMigSevLH.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    Private Sub SubMnuMigSevPH_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuMigSevPH.MouseLeave
        SubMnuMigSevPH.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuMigSevLH.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub SubMnuMigSevPH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuMigSevPH.MouseMove
        SubMnuMigSevPH.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuMigSevLH.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The SubMnuMigWeb pair follows the same hover and leave scheme.
    ''' </summary>
    Private Sub SubMnuMigWebLH_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuMigWebLH.MouseLeave
        SubMnuMigWebPH.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuMigWebLH.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub SubMnuMigWebLH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuMigWebLH.MouseMove
        SubMnuMigWebPH.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuMigWebLH.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    Private Sub SubMnuMigWebPH_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuMigWebPH.MouseLeave
        SubMnuMigWebPH.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuMigWebLH.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub SubMnuMigWebPH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuMigWebPH.MouseMove
        SubMnuMigWebPH.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuMigWebLH.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Resets both halves of the SubMnuMixPal pair, whose PP half also embeds the reception listing
    ''' on click.
    ''' </summary>
    Private Sub SubMnuMixPalLP_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuMixPalLP.MouseLeave
        SubMnuMixPalLP.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuMixPalPP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub SubMnuMixPalLP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuMixPalLP.MouseMove
        SubMnuMixPalLP.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuMixPalPP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Embeds FrmListadoRecepcion in PanelContenedor by the same clear, un-top-level, strip border,
    ''' dock, add and show sequence used for the pedidos listing.
    ''' </summary>
    Private Sub SubMnuMixPalPP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuMixPalPP.Click
        ' Removes the previously embedded form, so switching between the pedidos and reception
        ' listings swaps the panel's content rather than stacking it.
        If Me.PanelContenedor.Controls.Count > 0 Then Me.PanelContenedor.Controls.Clear()
        ' Must be set before the Add below, or the form cannot become a child control.
        FrmListadoRecepcion.TopLevel = False
        FrmListadoRecepcion.FormBorderStyle = FormBorderStyle.None
        FrmListadoRecepcion.Dock = DockStyle.Fill
        PanelContenedor.Controls.Add(FrmListadoRecepcion)
        ' The form becomes visible inside the panel only after Show; being added to Controls does
        ' not display it.
        FrmListadoRecepcion.Show()

    End Sub

    Private Sub SubMnuMixPalPP_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuMixPalPP.MouseLeave
        SubMnuMixPalLP.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuMixPalPP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub SubMnuMixPalPP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuMixPalPP.MouseMove
        SubMnuMixPalLP.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuMixPalPP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Resting color for both halves of the SubMnuPerf pair.
    ''' </summary>
    Private Sub SubMnuPerfLCFG_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuPerfLCFG.MouseLeave
        SubMnuPerfPCFG.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuPerfLCFG.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub SubMnuPerfLCFG_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuPerfLCFG.MouseMove
        SubMnuPerfPCFG.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuPerfLCFG.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    Private Sub SubMnuPerfPCFG_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuPerfPCFG.MouseLeave
        SubMnuPerfPCFG.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuPerfLCFG.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub SubMnuPerfPCFG_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuPerfPCFG.MouseMove
        SubMnuPerfPCFG.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuPerfLCFG.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The SubMnuCompact pair uses the same hover and leave colors as the other submenu pairs.
    ''' </summary>
    Private Sub SubMnuCompactLH_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuCompactLH.MouseLeave
        SubMnuCompactLH.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuCompactPH.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub SubMnuCompactLH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuCompactLH.MouseMove
        SubMnuCompactPH.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuCompactLH.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    Private Sub SubMnuCompactPH_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuCompactPH.MouseLeave
        SubMnuCompactLH.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuCompactPH.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub SubMnuCompactPH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuCompactPH.MouseMove
        SubMnuCompactPH.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuCompactLH.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Refreshes the time and date labels each time Timer1 ticks, so they lag real time by at most
    ''' one timer interval.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The "hh" specifier is a 12-hour clock with no AM/PM marker: at 15:05:09 the label reads
        ' "03:05:09", the same as at 03:05:09 in the morning.
        lblHora.Text = Date.Now.ToString("hh:mm:ss")
        ' Long date text is formatted with the current culture, so its wording follows the
        ' machine's regional settings.
        lblFecha.Text = Date.Now.ToLongDateString

    End Sub

    Private Sub PictureBox36_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox36.Click

    End Sub

    Private Sub PanelIzquierdo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelIzquierdo.Paint

    End Sub

    ''' <summary>
    ''' Toggles the side panel: only an exact width of 210 collapses it; any other width, including
    ''' 55 or a width set elsewhere, expands it back to 210.
    ''' </summary>
    Private Sub PictureBox33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox33.Click
        If PanelIzquierdo.Width = 210 Then
            ' Collapsed state: the panel is 55 wide and PictureBox34 shrinks to 33 by 33, small
            ' enough to fit the narrow panel.
            PanelIzquierdo.Width = 55 : PictureBox34.Size = New Size(33, 33)
        Else
            ' Expanded state: width 210 and PictureBox34 at 63 by 63. Because PanelContenedor
            ' hosts forms docked to fill, they resize with each toggle.
            PanelIzquierdo.Width = 210 : PictureBox34.Size = New Size(63, 63)
        End If

    End Sub

    ''' <summary>
    ''' Embeds FrmContenedor in PanelContenedor with the same replace-and-dock sequence as the
    ''' listing menus.
    ''' </summary>
    Private Sub PictureBox35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox35.Click
        ' Clearing here also removes any listing form embedded by the submenu handlers.
        If Me.PanelContenedor.Controls.Count > 0 Then Me.PanelContenedor.Controls.Clear()
        FrmContenedor.TopLevel = False
        FrmContenedor.FormBorderStyle = FormBorderStyle.None
        FrmContenedor.Dock = DockStyle.Fill
        PanelContenedor.Controls.Add(FrmContenedor)
        FrmContenedor.Show()

    End Sub

    ''' <summary>
    ''' Calls Show on FrmListadoPedidos without the clear, TopLevel, border and dock steps, so it
    ''' does not place the form in PanelContenedor.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FrmListadoPedidos.Show()
    End Sub

    Private Sub PanelContenedor_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelContenedor.Paint

    End Sub

    Private Sub lblFecha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFecha.Click

    End Sub

    Private Sub SClienteCatalogoPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SClienteCatalogoPanel.Paint

    End Sub

    Private Sub SProveedoresCatalogoPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SProveedoresCatalogoPanel.Paint

    End Sub

    Private Sub STransportistasCatalogoPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles STransportistasCatalogoPanel.Paint

    End Sub

    Private Sub SubMnuAlmPC_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Private Sub SPresentacionesCatalogoPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SPresentacionesCatalogoPanel.Paint

    End Sub

    Private Sub SFormulasCatalogoPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SFormulasCatalogoPanel.Paint

    End Sub

    Private Sub SubMnuForPC_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    ''' <summary>
    ''' Opens FrmMateriales with ShowDialog, so it appears as its own modal window rather than
    ''' inside PanelContenedor, and input to this form is blocked until it closes.
    ''' </summary>
    Private Sub SProductosCatalogoLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SProductosCatalogoLabel.Click
        FrmMateriales.ShowDialog()
    End Sub

    Private Sub SProductosCatalogoPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SProductosCatalogoPanel.Paint

    End Sub

    Private Sub SAlmacenesCatalogoPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SAlmacenesCatalogoPanel.Paint

    End Sub

    Private Sub SUnidadMedidaCatalogoPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SUnidadMedidaCatalogoPanel.Paint

    End Sub

    Private Sub STrabajadoresCatalogoLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles STrabajadoresCatalogoLabel.Click

    End Sub

    ''' <summary>
    ''' Embeds the pedidos listing like SubMnuArmPalPP_Click, then also maximizes it, resizes the
    ''' main window and shows PMnuPrincipal.
    ''' </summary>
    Private Sub SubMnuArmPalLP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuArmPalLP.Click
        If Me.PanelContenedor.Controls.Count > 0 Then Me.PanelContenedor.Controls.Clear()
        FrmListadoPedidos.TopLevel = False
        FrmListadoPedidos.FormBorderStyle = FormBorderStyle.None
        FrmListadoPedidos.Dock = DockStyle.Fill
        PanelContenedor.Controls.Add(FrmListadoPedidos)
        FrmListadoPedidos.Show()
        ' Sets the state of the already docked, embedded form after Show, so it applies to a form
        ' that is visible in the panel.
        FrmListadoPedidos.WindowState = FormWindowState.Maximized
        ' My.Computer.Screen is the primary screen, and its working area excludes the taskbar, so
        ' the main window takes that size but keeps its current location.
        Me.Size = My.Computer.Screen.WorkingArea.Size
        ' PMnuPrincipal becomes visible only on this path; no other handler here changes its
        ' visibility.
        PMnuPrincipal.Visible = True
        ' Coordinates are relative to PMnuPrincipal's parent client area: left edge, 75 pixels
        ' down.
        PMnuPrincipal.Location = New Point(0, 75)
        ' The four-argument overload takes alpha first: alpha 0, red 0, green 122, blue 205. With
        ' alpha 0 the color is fully transparent.
        PMnuPrincipal.BackColor = Color.FromArgb(0, 0, 122, 205)
    End Sub

    Private Sub SubMnuArmPalPP_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SubMnuArmPalPP.Paint

    End Sub

    ''' <summary>
    ''' Same steps as SubMnuMixPalPP_Click, so either half of the SubMnuMixPal pair opens the
    ''' reception listing. Unlike SubMnuArmPalLP_Click, it does not maximize the form or resize the
    ''' window.
    ''' </summary>
    Private Sub SubMnuMixPalLP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuMixPalLP.Click
        If Me.PanelContenedor.Controls.Count > 0 Then Me.PanelContenedor.Controls.Clear()
        FrmListadoRecepcion.TopLevel = False
        FrmListadoRecepcion.FormBorderStyle = FormBorderStyle.None
        FrmListadoRecepcion.Dock = DockStyle.Fill
        PanelContenedor.Controls.Add(FrmListadoRecepcion)
        ' Ends after Show; the main window size and PMnuPrincipal are left as they were.
        FrmListadoRecepcion.Show()
    End Sub

    Private Sub SubMnuMixPalPP_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SubMnuMixPalPP.Paint

    End Sub
End Class
