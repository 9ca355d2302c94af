' Drives the main window's navigation: on load it embeds FrmContenedor inside PanelContenedor,
' maximizes the window, shows PMnuPrincipal and starts Timer1, and the remaining handlers switch
' menu panels and paint hover highlights. Menu items come in pairs whose names differ only by L or
' P, such as MnuCatLH and MnuCatPH, and every hover handler paints both members of its pair
' together: gray (154, 154, 154) on MouseMove, (7, 36, 51) on MouseLeave. Each Click handler sets
' one target panel visible, hides exactly one other panel and moves the target to (0, 75), the
' spot Load uses for PMnuPrincipal, so all panels share one slot. The panel hidden follows the
' name suffix: H handlers hide PMnuHerra, P hide PMnuPro, R hide PMnuReports, Prog hide PMnuProg,
' and MnuHerrLCFG hides PMnuConfig. No field records which panel is current, so a switch leaves
' only one panel showing only when the hidden panel is the one that was on screen.
Partial Public Class MnuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Leads from PMnuHerra to PMnuCatalogos; only these two panels change, so any other panel that
    ''' happens to be visible keeps its state.
    ''' </summary>
    Private Sub MnuCatLH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCatLH.Click
        PMnuHerra.Visible = False
        PMnuCatalogos.Visible = True
        ' The same (0, 75) point appears in every switch, so whichever panel is shown lands
        ' exactly where PMnuPrincipal sat after Load; changing the menu position means changing
        ' this literal in every Click handler alike.
        PMnuCatalogos.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Resets both members of the MnuCat LH/PH pair even though only MnuCatLH raised the event, so
    ''' the pair never shows one half highlighted and the other not.
    ''' </summary>
    Private Sub MnuCatLH_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCatLH.MouseLeave
        MnuCatPH.BackColor = Color.FromArgb(7, 36, 51)
        MnuCatLH.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' MouseMove rather than MouseEnter drives the highlight: it fires on each pointer movement
    ''' over the control, so the gray is reapplied repeatedly and appears only once the pointer
    ''' actually moves inside MnuCatLH.
    ''' </summary>
    Private Sub MnuCatLH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuCatLH.MouseMove
        MnuCatPH.BackColor = Color.FromArgb(154, 154, 154)
        MnuCatLH.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Runs when the form first loads: the child form is embedded before the window is maximized
    ''' and sized, then the first menu panel is placed and the clock timer is enabled last.
    ''' </summary>
    Private Sub MnuPrincipal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Emptying PanelContenedor first makes FrmContenedor its single child; the Count test just
        ' skips the call when there is nothing to remove.
        If PanelContenedor.Controls.Count > 0 Then
            PanelContenedor.Controls.Clear()
        End If

        'anadir formulario contenedor al control FrmContenedor
        FrmContenedor.TopLevel = False
        ' TopLevel, set to False just above, must be False before the Add below, because WinForms
        ' throws when a top-level form is added to a control's collection; no border and Fill
        ' docking then make the child form cover the panel and resize with it.
        FrmContenedor.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        FrmContenedor.Dock = Windows.Forms.DockStyle.Fill
        ' Once added, PanelContenedor is the form's parent, so FrmContenedor is clipped to the
        ' panel and follows its size through the Fill docking.
        PanelContenedor.Controls.Add(FrmContenedor)
        ' An embedded form stays hidden until Show is called; adding it to Controls alone does not
        ' display it.
        FrmContenedor.Show()
        'Poner la aplicacion al 100% de la pantalla
        WindowState = FormWindowState.Maximized
        ' My.Computer.Screen is the primary screen and WorkingArea leaves out the taskbar; on a
        ' 1920×1080 display with a 40-pixel taskbar at the bottom this gives 1920×1040.
        Size = New Point(My.Computer.Screen.WorkingArea.Size.Width, My.Computer.Screen.WorkingArea.Size.Height)
        ' PMnuPrincipal is the first menu panel on screen; the handlers that return to it
        ' (MnuProLP, MnuProPP, MnuProgPProg) repeat these same Visible and Location settings.
        PMnuPrincipal.Visible = True
        PMnuPrincipal.Location = New Point(0, 75)
        ' The four-argument FromArgb takes alpha first, so this color is alpha 0 with red 0, green
        ' 122 and blue 205.
        PMnuPrincipal.BackColor = Color.FromArgb(0, 0, 122, 205)

        'Asignar la fecha y hora a los label de fecha y hora
        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' Whichever of MnuConfLH and MnuConfPH raises the event, both receive the same color, which
    ''' keeps the pair consistent as the pointer crosses between them.
    ''' </summary>
    Private Sub MnuConfLH_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuConfLH.MouseLeave
        MnuConfLH.BackColor = Color.FromArgb(7, 36, 51)
        MnuConfPH.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuConfLH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuConfLH.MouseMove
        MnuConfLH.BackColor = Color.FromArgb(154, 154, 154)
        MnuConfPH.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Moving from MnuConfLH onto MnuConfPH first fires MnuConfLH.MouseLeave, resetting both to (7,
    ''' 36, 51), then MnuConfPH.MouseMove, painting both gray again, so the pair stays highlighted
    ''' after only a momentary reset.
    ''' </summary>
    Private Sub MnuConfPH_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuConfPH.MouseLeave
        MnuConfLH.BackColor = Color.FromArgb(7, 36, 51)
        MnuConfPH.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuConfPH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuConfPH.MouseMove
        MnuConfLH.BackColor = Color.FromArgb(154, 154, 154)
        MnuConfPH.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Same two-color rule for the MnuHerr LH/PH pair; the colors are literals in every handler, so
    ''' a color change must be made in each MouseLeave and MouseMove alike or pairs will drift
    ''' apart.
    ''' </summary>
    Private Sub MnuHerrLH_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuHerrLH.MouseLeave
        MnuHerrLH.BackColor = Color.FromArgb(7, 36, 51)
        MnuHerrPH.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Paints MnuHerrLH and MnuHerrPH gray together while the pointer moves over MnuHerrLH.
    ''' </summary>
    Private Sub MnuHerrLH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuHerrLH.MouseMove
        MnuHerrLH.BackColor = Color.FromArgb(154, 154, 154)
        MnuHerrPH.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    Private Sub MnuHerrPH_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuHerrPH.MouseLeave
        MnuHerrLH.BackColor = Color.FromArgb(7, 36, 51)
        MnuHerrPH.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuHerrPH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuHerrPH.MouseMove
        MnuHerrLH.BackColor = Color.FromArgb(154, 154, 154)
        MnuHerrPH.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Restores the MnuProc LH/PH pair when the pointer leaves MnuProcLH.
    ''' </summary>
    Private Sub MnuProcLH_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProcLH.MouseLeave
        MnuProcLH.BackColor = Color.FromArgb(7, 36, 51)
        MnuProcPH.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuProcLH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuProcLH.MouseMove
        MnuProcLH.BackColor = Color.FromArgb(154, 154, 154)
        MnuProcPH.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' MnuProcPH and MnuProcLH (its Click handler is further down) have identical bodies, so either
    ''' half of the pair acts as one button opening PMnuPro from PMnuHerra.
    ''' </summary>
    Private Sub MnuProcPH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProcPH.Click
        PMnuHerra.Visible = False
        PMnuPro.Visible = True
        PMnuPro.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Mirrors MnuProcLH_MouseLeave so leaving either half clears the highlight on both.
    ''' </summary>
    Private Sub MnuProcPH_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProcPH.MouseLeave
        MnuProcLH.BackColor = Color.FromArgb(7, 36, 51)
        MnuProcPH.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuProcPH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuProcPH.MouseMove
        MnuProcLH.BackColor = Color.FromArgb(154, 154, 154)
        MnuProcPH.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' MnuReportsLH and MnuReportsPH share this body: both lead from PMnuHerra to PMnuReports.
    ''' </summary>
    Private Sub MnuReportsLH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuReportsLH.Click
        PMnuHerra.Visible = False
        PMnuReports.Visible = True
        PMnuReports.Location = New Point(0, 75)
    End Sub

    Private Sub MnuReportsLH_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuReportsLH.MouseLeave
        MnuReportsLH.BackColor = Color.FromArgb(7, 36, 51)
        MnuReportsPH.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuReportsLH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuReportsLH.MouseMove
        MnuReportsLH.BackColor = Color.FromArgb(154, 154, 154)
        MnuReportsPH.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Same switch as MnuReportsLH_Click, so clicking either half of the pair gives the same
    ''' result.
    ''' </summary>
    Private Sub MnuReportsPH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuReportsPH.Click
        PMnuHerra.Visible = False
        PMnuReports.Visible = True
        PMnuReports.Location = New Point(0, 75)
    End Sub

    Private Sub MnuReportsPH_ClientSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuReportsPH.ClientSizeChanged

    End Sub

    ''' <summary>
    ''' The two assignments appear in the opposite order to the LH handler; the result is the same
    ''' because both are set before the handler returns.
    ''' </summary>
    Private Sub MnuReportsPH_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuReportsPH.MouseLeave
        MnuReportsPH.BackColor = Color.FromArgb(7, 36, 51)
        MnuReportsLH.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuReportsPH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuReportsPH.MouseMove
        MnuReportsLH.BackColor = Color.FromArgb(154, 154, 154)
        MnuReportsPH.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Hover reset for the MnuProg LH/PH pair.
    ''' </summary>
    Private Sub MnuProgLH_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProgLH.MouseLeave
        MnuProgLH.BackColor = Color.FromArgb(7, 36, 51)
        MnuProgPH.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuProgLH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuProgLH.MouseMove
        MnuProgLH.BackColor = Color.FromArgb(154, 154, 154)
        MnuProgPH.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Opens PMnuProg from PMnuHerra; the Prog-suffixed handlers further down hide PMnuProg again
    ''' when moving on from it.
    ''' </summary>
    Private Sub MnuProgPH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProgPH.Click
        PMnuHerra.Visible = False
        PMnuProg.Visible = True
        PMnuProg.Location = New Point(0, 75)
    End Sub

    Private Sub MnuProgPH_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProgPH.MouseLeave
        MnuProgLH.BackColor = Color.FromArgb(7, 36, 51)
        MnuProgPH.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuProgPH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuProgPH.MouseMove
        MnuProgLH.BackColor = Color.FromArgb(154, 154, 154)
        MnuProgPH.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The only handler in this class that hides PMnuConfig, making it the path from the
    ''' configuration panel back to PMnuHerra.
    ''' </summary>
    Private Sub MnuHerrLCFG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuHerrLCFG.Click
        PMnuConfig.Visible = False
        PMnuHerra.Visible = True
        PMnuHerra.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' From PMnuPro to PMnuCatalogos; showing the target before hiding the source, unlike the H
    ''' handlers, makes no visible difference because both changes land within one handler call.
    ''' </summary>
    Private Sub MnuCatLP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCatLP.Click
        PMnuCatalogos.Visible = True
        PMnuPro.Visible = False
        PMnuCatalogos.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Hover reset for the MnuCat LP/PP pair, the P-suffixed counterpart of the MnuCat LH/PH pair
    ''' above.
    ''' </summary>
    Private Sub MnuCatLP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCatLP.MouseLeave
        MnuCatLP.BackColor = Color.FromArgb(7, 36, 51)
        MnuCatPP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuCatLP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuCatLP.MouseMove
        MnuCatLP.BackColor = Color.FromArgb(154, 154, 154)
        MnuCatPP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Same body as MnuCatLP_Click, so both halves of the pair open PMnuCatalogos from PMnuPro.
    ''' </summary>
    Private Sub MnuCatPP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCatPP.Click
        PMnuCatalogos.Visible = True
        PMnuPro.Visible = False
        PMnuCatalogos.Location = New Point(0, 75)
    End Sub

    Private Sub MnuCatPP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCatPP.MouseLeave
        MnuCatLP.BackColor = Color.FromArgb(7, 36, 51)
        MnuCatPP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Highlights the LP/PP pair from the PP side, matching MnuCatLP_MouseMove.
    ''' </summary>
    Private Sub MnuCatPP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuCatPP.MouseMove
        MnuCatLP.BackColor = Color.FromArgb(154, 154, 154)
        MnuCatPP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Matches MnuProcPH_Click so both halves of the MnuProc pair switch PMnuHerra for PMnuPro.
    ''' </summary>
    Private Sub MnuProcLH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuProcLH.Click
        PMnuHerra.Visible = False
        PMnuPro.Visible = True
        PMnuPro.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' MnuConfLH and MnuConfPH lead from PMnuHerra to PMnuConfig and MnuHerrLCFG leads back, so
    ''' together these handlers form a round trip between the two panels.
    ''' </summary>
    Private Sub MnuConfLH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuConfLH.Click
        PMnuConfig.Visible = True
        PMnuHerra.Visible = False

        PMnuConfig.Location = New Point(0, 75)
    End Sub

    Private Sub MnuConfpH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuConfPH.Click
        PMnuConfig.Visible = True
        PMnuHerra.Visible = False
        PMnuConfig.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' MnuConfPP and MnuConfLP lead from PMnuPro to PMnuConfig; leaving PMnuConfig through
    ''' MnuHerrLCFG then lands on PMnuHerra, not on PMnuPro.
    ''' </summary>
    Private Sub MnuConfPP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuConfPP.Click
        PMnuConfig.Visible = True
        PMnuPro.Visible = False
        PMnuConfig.Location = New Point(0, 75)
    End Sub

    Private Sub MnuConfLP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuConfLP.Click
        PMnuConfig.Visible = True
        PMnuPro.Visible = False

        PMnuConfig.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Hover reset for the MnuConf LP/PP pair, painted from the PP side.
    ''' </summary>
    Private Sub MnuConfPP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuConfPP.MouseLeave
        MnuConfPP.BackColor = Color.FromArgb(7, 36, 51)
        MnuConfLP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuConfPP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuConfPP.MouseMove
        MnuConfLP.BackColor = Color.FromArgb(154, 154, 154)
        MnuConfPP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Mirrors MnuConfPP_MouseLeave so either half clears the pair.
    ''' </summary>
    Private Sub MnuConfLP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuConfLP.MouseLeave
        MnuConfPP.BackColor = Color.FromArgb(7, 36, 51)
        MnuConfLP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuConfLP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuConfLP.MouseMove
        MnuConfLP.BackColor = Color.FromArgb(154, 154, 154)
        MnuConfPP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Hover reset for the MnuHerr LP/PP pair.
    ''' </summary>
    Private Sub MnuHerrLP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuHerrLP.MouseLeave
        MnuHerrPP.BackColor = Color.FromArgb(7, 36, 51)
        MnuHerrLP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuHerrLP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuHerrLP.MouseMove
        MnuHerrPP.BackColor = Color.FromArgb(154, 154, 154)
        MnuHerrLP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Same reset triggered from MnuHerrPP.
    ''' </summary>
    Private Sub MnuHerrPP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuHerrPP.MouseLeave
        MnuHerrPP.BackColor = Color.FromArgb(7, 36, 51)
        MnuHerrLP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuHerrPP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuHerrPP.MouseMove
        MnuHerrPP.BackColor = Color.FromArgb(154, 154, 154)
        MnuHerrLP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' MnuProLP and MnuProPP return from PMnuPro to PMnuPrincipal, the panel Load shows first.
    ''' </summary>
    Private Sub MnuProLP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProLP.Click
        PMnuPro.Visible = False
        PMnuPrincipal.Visible = True
        PMnuPrincipal.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Hover reset for the MnuPro LP/PP pair.
    ''' </summary>
    Private Sub MnuProLP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProLP.MouseLeave
        MnuProLP.BackColor = Color.FromArgb(7, 36, 51)
        MnuProPP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuProLP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuProLP.MouseMove
        MnuProLP.BackColor = Color.FromArgb(154, 154, 154)
        MnuProPP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Same switch as MnuProLP_Click, written with the Visible lines in the opposite order.
    ''' </summary>
    Private Sub MnuProPP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProPP.Click
        PMnuPrincipal.Visible = True
        PMnuPro.Visible = False
        PMnuPrincipal.Location = New Point(0, 75)
    End Sub

    Private Sub MnuProPP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProPP.MouseLeave
        MnuProLP.BackColor = Color.FromArgb(7, 36, 51)
        MnuProPP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuProPP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuProPP.MouseMove
        MnuProLP.BackColor = Color.FromArgb(154, 154, 154)
        MnuProPP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Hover reset for the MnuRep LP/PP pair.
    ''' </summary>
    Private Sub MnuRepLP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRepLP.MouseLeave
        MnuRepLP.BackColor = Color.FromArgb(7, 36, 51)
        MnuRepPP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuRepLP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuRepLP.MouseMove
        MnuRepLP.BackColor = Color.FromArgb(154, 154, 154)
        MnuRepPP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' From PMnuPro to PMnuReports; from there MnuProLR or MnuProPR can switch back to PMnuPro.
    ''' </summary>
    Private Sub MnuRepPP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRepPP.Click
        PMnuReports.Visible = True
        PMnuPro.Visible = False

        PMnuReports.Location = New Point(0, 75)
    End Sub

    Private Sub MnuRepPP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRepPP.MouseLeave
        MnuRepLP.BackColor = Color.FromArgb(7, 36, 51)
        MnuRepPP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Gray highlight for the MnuRep LP/PP pair from the PP side.
    ''' </summary>
    Private Sub MnuRepPP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuRepPP.MouseMove
        MnuRepLP.BackColor = Color.FromArgb(154, 154, 154)
        MnuRepPP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' Hover reset for the MnuProg LP/PP pair.
    ''' </summary>
    Private Sub MnuProgLP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProgLP.MouseLeave
        MnuProgPP.BackColor = Color.FromArgb(7, 36, 51)
        MnuProgLP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuProgLP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuProgLP.MouseMove
        MnuProgPP.BackColor = Color.FromArgb(154, 154, 154)
        MnuProgLP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Same two-color rule for the R-suffixed pairs: leaving MnuCatLR also resets MnuCatPR.
    ''' </summary>
    Private Sub MnuCatLR_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        MnuCatLR.BackColor = Color.FromArgb(7, 36, 51)
        MnuCatPR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuCatLR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        MnuCatLR.BackColor = Color.FromArgb(154, 154, 154)
        MnuCatPR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Reset for the MnuConf LR/PR pair from the LR side.
    ''' </summary>
    Private Sub MnuConfLR_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        MnuConfLR.BackColor = Color.FromArgb(7, 36, 51)
        MnuConfPR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuConfLR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        MnuConfLR.BackColor = Color.FromArgb(154, 154, 154)
        MnuConfPR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Reset for the MnuHerr LR/PR pair from the LR side.
    ''' </summary>
    Private Sub MnuHerrLR_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        MnuHerrLR.BackColor = Color.FromArgb(7, 36, 51)
        MnuHerrPR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuHerrLR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        MnuHerrLR.BackColor = Color.FromArgb(154, 154, 154)
        MnuHerrPR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Reset for the MnuProg LR/PR pair from the LR side.
    ''' </summary>
    Private Sub MnuProgLR_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        MnuProgLR.BackColor = Color.FromArgb(7, 36, 51)
        MnuProgPR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuProgLR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        MnuProgLR.BackColor = Color.FromArgb(154, 154, 154)
        MnuProgPR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Reset for the MnuPro LR/PR pair; MnuProLR_MouseLeave1 further down has the same body.
    ''' </summary>
    Private Sub MnuProLR_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        MnuProLR.BackColor = Color.FromArgb(7, 36, 51)
        MnuProPR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuProLR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        MnuProLR.BackColor = Color.FromArgb(154, 154, 154)
        MnuProPR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Reset for the MnuRep LR/PR pair from the LR side.
    ''' </summary>
    Private Sub MnuRepLR_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        MnuRepLR.BackColor = Color.FromArgb(7, 36, 51)
        MnuRepPR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuRepLR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        MnuRepLR.BackColor = Color.FromArgb(154, 154, 154)
        MnuRepPR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Reset for the MnuRep LR/PR pair from the PR side.
    ''' </summary>
    Private Sub MnuRepPR_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        MnuRepLR.BackColor = Color.FromArgb(7, 36, 51)
        MnuRepPR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuRepPR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        MnuRepLR.BackColor = Color.FromArgb(154, 154, 154)
        MnuRepPR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' From PMnuProg to PMnuCatalogos; MnuCatPProg below does the same, so either half of the pair
    ''' works.
    ''' </summary>
    Private Sub MnuCatLProg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCatLProg.Click
        PMnuCatalogos.Visible = True
        PMnuProg.Visible = False
        PMnuCatalogos.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Identical body to MnuCatLProg_Click.
    ''' </summary>
    Private Sub MnuCatPProg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCatPProg.Click

        PMnuCatalogos.Visible = True
        PMnuProg.Visible = False
        PMnuCatalogos.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Hover reset for the MnuCat LProg/PProg pair.
    ''' </summary>
    Private Sub MnuCatLProg_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCatLProg.MouseLeave
        MnuCatLProg.BackColor = Color.FromArgb(7, 36, 51)
        MnuCatPProg.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuCatLProg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuCatLProg.MouseMove
        MnuCatLProg.BackColor = Color.FromArgb(154, 154, 154)
        MnuCatPProg.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    Private Sub MnuCatPProg_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCatPProg.MouseLeave
        MnuCatLProg.BackColor = Color.FromArgb(7, 36, 51)
        MnuCatPProg.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuCatPProg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuCatPProg.MouseMove
        MnuCatLProg.BackColor = Color.FromArgb(154, 154, 154)
        MnuCatPProg.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Hover reset for the MnuConf LProg/PProg pair.
    ''' </summary>
    Private Sub MnuConfLProg_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuConfLProg.MouseLeave
        MnuConfLProg.BackColor = Color.FromArgb(7, 36, 51)
        MnuConfPProg.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuConfLProg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuConfLProg.MouseMove
        MnuConfLProg.BackColor = Color.FromArgb(154, 154, 154)
        MnuConfPProg.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    Private Sub MnuConfPProg_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuConfPProg.MouseLeave
        MnuConfPProg.BackColor = Color.FromArgb(7, 36, 51)
        MnuConfLProg.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuConfPProg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuConfPProg.MouseMove
        MnuConfLProg.BackColor = Color.FromArgb(154, 154, 154)
        MnuConfPProg.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Hover reset for the MnuHerr LProg/PProg pair.
    ''' </summary>
    Private Sub MnuHerrLProg_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuHerrLProg.MouseLeave
        MnuHerrPProg.BackColor = Color.FromArgb(7, 36, 51)
        MnuHerrLProg.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuHerrLProg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuHerrLProg.MouseMove
        MnuHerrLProg.BackColor = Color.FromArgb(154, 154, 154)
        MnuHerrPProg.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    Private Sub MnuHerrPProg_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuHerrPProg.MouseLeave
        MnuHerrPProg.BackColor = Color.FromArgb(7, 36, 51)
        MnuHerrLProg.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuHerrPProg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuHerrPProg.MouseMove
        MnuHerrLProg.BackColor = Color.FromArgb(154, 154, 154)
        MnuHerrPProg.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' From PMnuReports to PMnuProg.
    ''' </summary>
    Private Sub MnuProgLR_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProgLR.Click
        PMnuProg.Visible = True
        PMnuReports.Visible = False
        PMnuProg.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Through its Handles clause this runs on MnuProLR.MouseLeave and resets both members of the
    ''' MnuPro LR/PR pair.
    ''' </summary>
    Private Sub MnuProLR_MouseLeave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProLR.MouseLeave
        MnuProLR.BackColor = Color.FromArgb(7, 36, 51)
        MnuProPR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuProLR_MouseMove1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuProLR.MouseMove
        MnuProLR.BackColor = Color.FromArgb(154, 154, 154)
        MnuProPR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' From PMnuReports back to PMnuPro, the reverse of MnuRepPP_Click.
    ''' </summary>
    Private Sub MnuProPR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProPR.Click
        PMnuPro.Visible = True
        PMnuReports.Visible = False
        PMnuPro.Location = New Point(0, 75)
    End Sub

    Private Sub MnuProPR_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProPR.MouseLeave
        MnuProLR.BackColor = Color.FromArgb(7, 36, 51)
        MnuProPR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Highlights the MnuPro LR/PR pair from the PR side.
    ''' </summary>
    Private Sub MnuProPR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuProPR.MouseMove
        MnuProLR.BackColor = Color.FromArgb(154, 154, 154)

        MnuProPR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Through its Handles clause this resets the MnuRep LR/PR pair when the pointer leaves
    ''' MnuRepLR.
    ''' </summary>
    Private Sub MnuRepLR_MouseLeave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRepLR.MouseLeave
        MnuRepLR.BackColor = Color.FromArgb(7, 36, 51)
        MnuRepPR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuRepLR_MouseMove1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuRepLR.MouseMove
        MnuRepLR.BackColor = Color.FromArgb(154, 154, 154)
        MnuRepPR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Same reset driven from MnuRepPR.MouseLeave.
    ''' </summary>
    Private Sub MnuRepPR_MouseLeave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRepPR.MouseLeave
        MnuRepLR.BackColor = Color.FromArgb(7, 36, 51)
        MnuRepPR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuRepPR_MouseMove1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuRepPR.MouseMove
        MnuRepLR.BackColor = Color.FromArgb(154, 154, 154)
        MnuRepPR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Hover reset for the MnuProg LProg/PProg pair.
    ''' </summary>
    Private Sub MnuProgLProg_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProgLProg.MouseLeave
        MnuProgLProg.BackColor = Color.FromArgb(7, 36, 51)
        MnuProgPProg.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuProgLProg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuProgLProg.MouseMove
        MnuProgLProg.BackColor = Color.FromArgb(154, 154, 154)
        MnuProgPProg.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' From PMnuProg back to PMnuPrincipal, so PMnuPrincipal can be reached again from both PMnuPro
    ''' and PMnuProg.
    ''' </summary>
    Private Sub MnuProgPProg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProgPProg.Click
        PMnuPrincipal.Visible = True
        PMnuProg.Visible = False
        PMnuPrincipal.Location = New Point(0, 75)
    End Sub

    Private Sub MnuProgpProg_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProgPProg.MouseLeave
        MnuProgLProg.BackColor = Color.FromArgb(7, 36, 51)
        MnuProgPProg.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuProgPProg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuProgPProg.MouseMove
        MnuProgLProg.BackColor = Color.FromArgb(154, 154, 154)
        MnuProgPProg.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' From PMnuProg to PMnuPro.
    ''' </summary>
    Private Sub MnuProPProg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProPProg.Click
        PMnuPro.Visible = True
        PMnuProg.Visible = False
        PMnuPro.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Hover reset for the MnuPro LProg/PProg pair from the PProg side.
    ''' </summary>
    Private Sub MnuProPProg_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProPProg.MouseLeave
        MnuProLProg.BackColor = Color.FromArgb(7, 36, 51)
        MnuProPProg.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuProPProg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuProPProg.MouseMove
        MnuProLProg.BackColor = Color.FromArgb(154, 154, 154)
        MnuProPProg.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    Private Sub MnuProLProg_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProLProg.MouseLeave
        MnuProLProg.BackColor = Color.FromArgb(7, 36, 51)
        MnuProPProg.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    Private Sub MnuProLProg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuProLProg.MouseMove
        MnuProLProg.BackColor = Color.FromArgb(154, 154, 154)
        MnuProPProg.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' From PMnuProg to PMnuReports; MnuProgLR on that panel leads back to PMnuProg.
    ''' </summary>
    Private Sub MnuRepPProg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRepPProg.Click
        PMnuReports.Visible = True
        PMnuProg.Visible = False
        PMnuReports.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Hover reset for the MnuRep LProg/PProg pair, painting both members as the other pairs do.
    ''' </summary>
    Private Sub MnuRepPProg_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRepPProg.MouseLeave
        MnuRepPProg.BackColor = Color.FromArgb(7, 36, 51)
        MnuRepLProg.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

End Class
