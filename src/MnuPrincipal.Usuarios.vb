Partial Public Class MnuPrincipal
    Inherits System.Windows.Forms.Form

#Region "Menu Reportes"
    ''' <summary>
    ''' The icon and the label of a menu item are separate controls. Each handler of the pair colors
    ''' both halves, so the whole item lights up whichever half is under the pointer. MouseMove
    ''' fires on every pointer movement, so this runs again and again while hovering.
    ''' </summary>
    Private Sub MnuRepPProg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuRepPProg.MouseMove
        ' 154,154,154 is the hover color and 7,36,51 the resting color. Every handler repeats
        ' these literals, so a color change has to be made in each one.
        MnuRepLProg.BackColor = Color.FromArgb(154, 154, 154)
        ' Both halves get the same value in one pass, and painting waits until the handler
        ' returns, so they never show different colors. FromArgb with three values makes an opaque
        ' color with alpha 255, which fully covers whatever lies behind the control.
        MnuRepPProg.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Leaving either half resets both halves. When the pointer moves straight from the label onto
    ''' the icon, this runs first and the icon's MouseMove then lights the pair again, so the item
    ''' stays highlighted.
    ''' </summary>
    Private Sub MnuRepLProg_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRepLProg.MouseLeave
        ' MouseLeave fires once when the pointer exits the label, unlike MouseMove, so this single
        ' reset is what returns the pair to rest. If only the label were reset here, the icon
        ' would stay lit after the pointer left.
        MnuRepPProg.BackColor = Color.FromArgb(7, 36, 51)
        MnuRepLProg.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' The label's MouseMove sets the same two colors as the icon's handler above, so the result is
    ''' the same whichever half the pointer crosses. While the pointer rests, the same values are
    ''' simply assigned again.
    ''' </summary>
    Private Sub MnuRepLProg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuRepLProg.MouseMove
        MnuRepLProg.BackColor = Color.FromArgb(154, 154, 154)
        MnuRepPProg.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Switching panels takes three steps: show the target, hide the panel this handler expects to
    ''' be showing, then place the target at (0, 75). Every menu panel is placed at that same point,
    ''' so the visible one always takes the same slot. Only the named panel is hidden, and any other
    ''' panel that is visible stays visible.
    ''' </summary>
    Private Sub MnuCatLR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCatLR.Click
        ' The target is shown before the old panel is hidden. Both changes finish inside this
        ' handler, so the user sees only the final state.
        PMnuCatalogos.Visible = True
        PMnuReports.Visible = False
        ' Placing after showing works because every panel uses the same point. A different point
        ' here would leave catalogs offset from where the other panels appear.
        PMnuCatalogos.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' This does the same as the label's click. Both halves need a handler so that a click anywhere
    ''' on the item switches panels.
    ''' </summary>
    Private Sub MnuCatPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCatPR.Click
        ' These are the same three steps as MnuCatLR_Click. An edit to one must be copied to the
        ' other, or the two halves of the catalogs item would lead to different states.
        PMnuCatalogos.Visible = True
        PMnuReports.Visible = False
        PMnuCatalogos.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' The 1 suffix only keeps the method name distinct. The Handles clause alone binds it to
    ''' MnuCatLR.MouseLeave, so renaming the method would not change which event it serves.
    ''' </summary>
    Private Sub MnuCatLR_MouseLeave1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCatLR.MouseLeave
        MnuCatPR.BackColor = Color.FromArgb(7, 36, 51)
        MnuCatLR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Hovering the catalogs label also lights the icon MnuCatPR. The icon's own MouseMove below
    ''' does the same, so either half lights both.
    ''' </summary>
    Private Sub MnuCatLR_MouseMove1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuCatLR.MouseMove
        MnuCatPR.BackColor = Color.FromArgb(154, 154, 154)
        MnuCatLR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The icon's leave resets both halves. When the pointer moves from the icon onto the label,
    ''' the label's MouseMove relights the pair right after this.
    ''' </summary>
    Private Sub MnuCatPR_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCatPR.MouseLeave
        MnuCatPR.BackColor = Color.FromArgb(7, 36, 51)
        MnuCatLR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    ''' <summary>
    ''' This sets the same hover color as the label handler. If only one of the two were changed,
    ''' the halves would show different shades while hovered.
    ''' </summary>
    Private Sub MnuCatPR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuCatPR.MouseMove
        MnuCatPR.BackColor = Color.FromArgb(154, 154, 154)
        MnuCatLR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' This hides PMnuReports before showing configuration, like the other handlers in this region.
    ''' </summary>
    Private Sub MnuConfLR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuConfLR.Click
        ' Configuration is made visible before PMnuReports is hidden. Because only reports is
        ' hidden, this acts as a switch only when reports is the panel on screen.
        PMnuConfig.Visible = True
        PMnuReports.Visible = False
        ' This is the same shared point as every other panel, so configuration takes the slot that
        ' reports just left.
        PMnuConfig.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Leaving the configuration label resets both the label and the icon MnuConfPR to the resting
    ''' color.
    ''' </summary>
    Private Sub MnuConfLR_MouseLeave1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuConfLR.MouseLeave
        MnuConfLR.BackColor = Color.FromArgb(7, 36, 51)
        MnuConfPR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Hovering the configuration label colors the icon MnuConfPR along with it.
    ''' </summary>
    Private Sub MnuConfLR_MouseMove1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuConfLR.MouseMove
        MnuConfLR.BackColor = Color.FromArgb(154, 154, 154)
        MnuConfPR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The icon's leave does the same reset as the label's. Both are needed because each control
    ''' raises its own MouseLeave.
    ''' </summary>
    Private Sub MnuConfPR_MouseLeave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuConfPR.MouseLeave
        MnuConfLR.BackColor = Color.FromArgb(7, 36, 51)
        MnuConfPR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' This mirrors the label's hover. The order of the two writes does not matter, since both
    ''' finish before the form repaints.
    ''' </summary>
    Private Sub MnuConfPR_MouseMove1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuConfPR.MouseMove
        MnuConfLR.BackColor = Color.FromArgb(154, 154, 154)
        MnuConfPR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The tools label on the reports panel brings PMnuHerra into the shared slot and hides
    ''' PMnuReports.
    ''' </summary>
    Private Sub MnuHerrLR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuHerrLR.Click
        PMnuHerra.Visible = True
        PMnuReports.Visible = False
        PMnuHerra.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' When the pointer leaves the tools label, the label and the icon MnuHerrPR are reset
    ''' together.
    ''' </summary>
    Private Sub MnuHerrLR_MouseLeave1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuHerrLR.MouseLeave
        MnuHerrLR.BackColor = Color.FromArgb(7, 36, 51)
        MnuHerrPR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Hovering the tools label lights both the label and the icon MnuHerrPR.
    ''' </summary>
    Private Sub MnuHerrLR_MouseMove1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuHerrLR.MouseMove
        MnuHerrLR.BackColor = Color.FromArgb(154, 154, 154)
        MnuHerrPR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The production label on the reports panel shows PMnuPro at the shared point and hides
    ''' reports.
    ''' </summary>
    Private Sub MnuProLR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuProLR.Click
        PMnuPro.Visible = True
        PMnuReports.Visible = False
        PMnuPro.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' This item sends the user from the reports panel back to the main panel; it does not reopen
    ''' reports.
    ''' </summary>
    Private Sub MnuRepLR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRepLR.Click
        PMnuPrincipal.Visible = True
        PMnuReports.Visible = False
        ' The main panel goes to the same point as every other panel, so it appears exactly where
        ' reports was.
        PMnuPrincipal.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Leaving the scheduling label resets the label and the icon MnuProgPR together.
    ''' </summary>
    Private Sub MnuProgLR_MouseLeave1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuProgLR.MouseLeave
        MnuProgLR.BackColor = Color.FromArgb(7, 36, 51)
        MnuProgPR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Hovering the scheduling label lights both halves of the item.
    ''' </summary>
    Private Sub MnuProgLR_MouseMove1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuProgLR.MouseMove
        MnuProgLR.BackColor = Color.FromArgb(154, 154, 154)
        MnuProgPR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The icon click opens the scheduling panel from reports and hides PMnuReports, using the same
    ''' three steps as the other switches.
    ''' </summary>
    Private Sub MnuProgPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuProgPR.Click
        PMnuProg.Visible = True
        PMnuReports.Visible = False
        PMnuProg.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' The icon's leave resets both scheduling halves to the resting color.
    ''' </summary>
    Private Sub MnuProgPR_MouseLeave1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuProgPR.MouseLeave
        MnuProgLR.BackColor = Color.FromArgb(7, 36, 51)
        MnuProgPR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' The icon's hover lights both halves, matching the label handler above.
    ''' </summary>
    Private Sub MnuProgPR_MouseMove1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuProgPR.MouseMove
        MnuProgLR.BackColor = Color.FromArgb(154, 154, 154)
        MnuProgPR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' This hides PMnuProg, not PMnuReports, so it only works as a switch when the scheduling panel
    ''' is the one showing.
    ''' </summary>
    Private Sub MnuRepLProg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRepLProg.Click
        ' Reports is shown before scheduling is hidden, the same show-then-hide order that most
        ' handlers here use.
        PMnuReports.Visible = True
        PMnuProg.Visible = False
        ' Reports takes the shared slot at (0, 75) that scheduling occupied.
        PMnuReports.Location = New Point(0, 75)
    End Sub
#End Region
#Region "Menú Principal"
    ''' <summary>
    ''' Every main-menu click hides PMnuPrincipal, so one panel is left visible only when the main
    ''' panel was the one showing.
    ''' </summary>
    Private Sub MnuCatL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCatL.Click
        PMnuCatalogos.Visible = True
        PMnuPrincipal.Visible = False
        ' Example: with the main panel showing, a click leaves only PMnuCatalogos visible at (0,
        ' 75). With scheduling showing instead, PMnuPrincipal is already hidden, so this adds
        ' catalogs at the same point and both panels end up visible together.
        PMnuCatalogos.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' The icon half of catalogs repeats the label's three steps, so a click on either half gives
    ''' the same result.
    ''' </summary>
    Private Sub MnuCatP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCatP.Click
        PMnuCatalogos.Visible = True
        PMnuPrincipal.Visible = False
        PMnuCatalogos.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Configuration from the main panel shows PMnuConfig and hides PMnuPrincipal.
    ''' </summary>
    Private Sub MnuConfL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuConfL.Click
        PMnuConfig.Visible = True
        PMnuPrincipal.Visible = False
        PMnuConfig.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' This icon handler matches the label handler above step for step.
    ''' </summary>
    Private Sub MnuConfP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuConfP.Click
        PMnuConfig.Visible = True
        PMnuPrincipal.Visible = False
        PMnuConfig.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Tools from the main panel shows PMnuHerra and places it at the shared point.
    ''' </summary>
    Private Sub MnuHerrL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuHerrL.Click
        PMnuHerra.Visible = True
        PMnuPrincipal.Visible = False
        PMnuHerra.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' This icon handler matches the tools label handler above.
    ''' </summary>
    Private Sub MnuHerrP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuHerrP.Click
        PMnuHerra.Visible = True
        PMnuPrincipal.Visible = False
        PMnuHerra.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Production from the main panel shows PMnuPro in the shared slot.
    ''' </summary>
    Private Sub MnuProL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuProL.Click
        PMnuPro.Visible = True
        PMnuPrincipal.Visible = False
        PMnuPro.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' This icon handler matches the production label handler above.
    ''' </summary>
    Private Sub MnuProP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuProP.Click
        PMnuPro.Visible = True
        PMnuPrincipal.Visible = False
        PMnuPro.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Reports from the main panel shows PMnuReports and hides PMnuPrincipal.
    ''' </summary>
    Private Sub MnuRepL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRepL.Click
        PMnuReports.Visible = True
        PMnuPrincipal.Visible = False
        PMnuReports.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' This icon handler matches the reports label handler above, so either half opens reports.
    ''' </summary>
    Private Sub MnuRepP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRepP.Click
        PMnuReports.Visible = True
        PMnuPrincipal.Visible = False
        PMnuReports.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Scheduling from the main panel shows PMnuProg in the shared slot.
    ''' </summary>
    Private Sub MnuProgL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuProgL.Click
        PMnuProg.Visible = True
        PMnuPrincipal.Visible = False
        PMnuProg.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Leaving the scheduling label on the main panel resets the label and the icon MnuProgP
    ''' together.
    ''' </summary>
    Private Sub MnuProgL_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProgL.MouseLeave
        MnuProgL.BackColor = Color.FromArgb(7, 36, 51)
        MnuProgP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Hovering the label lights the icon MnuProgP as well.
    ''' </summary>
    Private Sub MnuProgL_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuProgL.MouseMove
        MnuProgL.BackColor = Color.FromArgb(154, 154, 154)
        MnuProgP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The icon's leave resets the same two controls as the label's leave.
    ''' </summary>
    Private Sub MnuProgP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProgP.MouseLeave
        MnuProgL.BackColor = Color.FromArgb(7, 36, 51)
        MnuProgP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' The icon's hover sets the same hover color on both halves.
    ''' </summary>
    Private Sub MnuProgP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuProgP.MouseMove
        MnuProgL.BackColor = Color.FromArgb(154, 154, 154)
        MnuProgP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub


    ''' <summary>
    ''' Leaving the reports label resets both the label and the icon MnuRepP.
    ''' </summary>
    Private Sub MnuRepL_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRepL.MouseLeave
        MnuRepL.BackColor = Color.FromArgb(7, 36, 51)
        MnuRepP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Hovering the reports label lights the label and the icon together.
    ''' </summary>
    Private Sub MnuRepL_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuRepL.MouseMove
        MnuRepL.BackColor = Color.FromArgb(154, 154, 154)
        MnuRepP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The icon's leave does the same two-control reset as the label's.
    ''' </summary>
    Private Sub MnuRepP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRepP.MouseLeave
        MnuRepL.BackColor = Color.FromArgb(7, 36, 51)
        MnuRepP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' The icon's hover mirrors the label's hover handler.
    ''' </summary>
    Private Sub MnuRepP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuRepP.MouseMove
        MnuRepL.BackColor = Color.FromArgb(154, 154, 154)
        MnuRepP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub


    ''' <summary>
    ''' Leaving the production label resets the icon MnuProP and the label. Writing the icon first
    ''' changes nothing visible.
    ''' </summary>
    Private Sub MnuProL_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProL.MouseLeave
        MnuProP.BackColor = Color.FromArgb(7, 36, 51)
        MnuProL.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Hovering the production label lights both halves.
    ''' </summary>
    Private Sub MnuProL_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuProL.MouseMove
        MnuProL.BackColor = Color.FromArgb(154, 154, 154)
        MnuProP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The icon's leave resets both production halves.
    ''' </summary>
    Private Sub MnuProP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuProP.MouseLeave
        MnuProP.BackColor = Color.FromArgb(7, 36, 51)
        MnuProL.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' The icon's hover lights both production halves.
    ''' </summary>
    Private Sub MnuProP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuProP.MouseMove
        MnuProL.BackColor = Color.FromArgb(154, 154, 154)
        MnuProP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Leaving the tools label resets the icon MnuHerrP and the label together.
    ''' </summary>
    Private Sub MnuHerrL_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuHerrL.MouseLeave
        MnuHerrP.BackColor = Color.FromArgb(7, 36, 51)
        MnuHerrL.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Hovering the tools label lights both halves.
    ''' </summary>
    Private Sub MnuHerrL_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuHerrL.MouseMove
        MnuHerrP.BackColor = Color.FromArgb(154, 154, 154)
        MnuHerrL.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The icon's leave resets both tools halves.
    ''' </summary>
    Private Sub MnuHerrP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuHerrP.MouseLeave
        MnuHerrP.BackColor = Color.FromArgb(7, 36, 51)
        MnuHerrL.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' The icon's hover lights both tools halves.
    ''' </summary>
    Private Sub MnuHerrP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuHerrP.MouseMove
        MnuHerrP.BackColor = Color.FromArgb(154, 154, 154)
        MnuHerrL.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Leaving the configuration label resets the label and the icon MnuConfP.
    ''' </summary>
    Private Sub MnuConfL_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuConfL.MouseLeave
        MnuConfL.BackColor = Color.FromArgb(7, 36, 51)
        MnuConfP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub


    ''' <summary>
    ''' Hovering the configuration label lights both halves.
    ''' </summary>
    Private Sub MnuConfL_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuConfL.MouseMove
        MnuConfL.BackColor = Color.FromArgb(154, 154, 154)
        MnuConfP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The icon's leave does the same reset as the label's.
    ''' </summary>
    Private Sub MnuConfP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuConfP.MouseLeave
        MnuConfL.BackColor = Color.FromArgb(7, 36, 51)
        MnuConfP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' The icon's hover mirrors the label's.
    ''' </summary>
    Private Sub MnuConfP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuConfP.MouseMove
        MnuConfL.BackColor = Color.FromArgb(154, 154, 154)
        MnuConfP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Leaving the catalogs label resets the label and the icon MnuCatP.
    ''' </summary>
    Private Sub MnuCatL_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCatL.MouseLeave
        MnuCatL.BackColor = Color.FromArgb(7, 36, 51)
        MnuCatP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Hovering the catalogs label lights both halves.
    ''' </summary>
    Private Sub MnuCatL_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuCatL.MouseMove
        MnuCatL.BackColor = Color.FromArgb(154, 154, 154)
        MnuCatP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The icon's leave resets both catalogs halves.
    ''' </summary>
    Private Sub MnuCatP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCatP.MouseLeave
        MnuCatL.BackColor = Color.FromArgb(7, 36, 51)
        MnuCatP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' The icon's hover lights both catalogs halves.
    ''' </summary>
    Private Sub MnuCatP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MnuCatP.MouseMove
        MnuCatL.BackColor = Color.FromArgb(154, 154, 154)
        MnuCatP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' This comes from the configuration panel: it hides PMnuConfig and brings reports into the
    ''' shared slot.
    ''' </summary>
    Private Sub MnuRepLCFC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRepLCFC.Click
        ' This hides before it shows, the reverse of most handlers. The end state is the same,
        ' because both assignments finish before the panels repaint.
        PMnuConfig.Visible = False
        PMnuReports.Visible = True
        ' Reports is placed at the shared point where configuration was.
        PMnuReports.Location = New Point(0, 75)
    End Sub


    Private Sub MnuRepPCFC_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MnuRepPCFC.Paint

    End Sub

    ''' <summary>
    ''' The label and icon handlers below must stay identical so that both halves of the item lead
    ''' to scheduling.
    ''' </summary>
    Private Sub MnuProgLCFC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuProgLCFC.Click
        PMnuProg.Visible = True
        PMnuConfig.Visible = False
        PMnuProg.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' This is identical to the label handler above. Keep the two matching so both halves lead to
    ''' the same panel.
    ''' </summary>
    Private Sub MnuProgPCFC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuProgPCFC.Click
        PMnuProg.Visible = True
        PMnuConfig.Visible = False
        PMnuProg.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' This comes from the tools panel: it hides PMnuHerra and shows catalogs.
    ''' </summary>
    Private Sub MnuCatPH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCatPH.Click
        PMnuHerra.Visible = False
        PMnuCatalogos.Visible = True
        ' Catalogs goes to the shared point that tools occupied.
        PMnuCatalogos.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' This item on the tools panel returns to the main panel.
    ''' </summary>
    Private Sub MnuHerrLH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuHerrLH.Click
        PMnuHerra.Visible = False
        PMnuPrincipal.Visible = True
        ' The main panel takes the shared slot that tools left.
        PMnuPrincipal.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Scheduling from the tools panel hides PMnuHerra first, then shows and places PMnuProg.
    ''' </summary>
    Private Sub MnuProgLH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuProgLH.Click
        PMnuHerra.Visible = False
        PMnuProg.Visible = True
        PMnuProg.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Configuration from the scheduling panel: PMnuProg is the panel this handler expects to be
    ''' showing and hides.
    ''' </summary>
    Private Sub MnuConfLProg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuConfLProg.Click
        PMnuConfig.Visible = True
        PMnuProg.Visible = False
        PMnuConfig.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Tools from the scheduling panel shows PMnuHerra and hides PMnuProg.
    ''' </summary>
    Private Sub MnuHerrLProg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuHerrLProg.Click
        PMnuHerra.Visible = True
        PMnuProg.Visible = False
        PMnuHerra.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Production from the scheduling panel shows PMnuPro at the shared point.
    ''' </summary>
    Private Sub MnuProLProg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuProLProg.Click
        PMnuPro.Visible = True
        PMnuProg.Visible = False
        PMnuPro.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' This item on the scheduling panel returns to the main panel.
    ''' </summary>
    Private Sub MnuProgLProg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuProgLProg.Click
        PMnuPrincipal.Visible = True
        PMnuProg.Visible = False
        ' The main panel is placed where scheduling was.
        PMnuPrincipal.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' This comes from the production panel: it hides PMnuPro and shows tools.
    ''' </summary>
    Private Sub MnuHerrLP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuHerrLP.Click
        PMnuHerra.Visible = True
        PMnuPro.Visible = False
        ' Tools takes the shared slot that production left.
        PMnuHerra.Location = New Point(0, 75)
    End Sub

    Private Sub MnuProPP_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MnuProPP.Paint

    End Sub

    ''' <summary>
    ''' Reports from the production panel shows PMnuReports and hides PMnuPro.
    ''' </summary>
    Private Sub MnuRepLP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRepLP.Click
        PMnuReports.Visible = True
        PMnuPro.Visible = False
        PMnuReports.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' Scheduling from the production panel uses the label half of the item.
    ''' </summary>
    Private Sub MnuProgLP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuProgLP.Click
        PMnuProg.Visible = True
        PMnuPro.Visible = False
        PMnuProg.Location = New Point(0, 75)
    End Sub

    ''' <summary>
    ''' The icon half repeats the label handler, so either half opens scheduling from production.
    ''' </summary>
    Private Sub MnuProgPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuProgPP.Click
        PMnuProg.Visible = True
        PMnuPro.Visible = False
        PMnuProg.Location = New Point(0, 75)
    End Sub


#End Region
#Region "Menú Programación"

    ''' <summary>
    ''' Submenu items follow the same paired hover rule as the top-level items: both halves always
    ''' change together.
    ''' </summary>
    Private Sub SubMnuProgPR_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuProgPR.MouseLeave
        SubMnuProgLR.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuProgPR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    ''' <summary>
    ''' Hovering the icon lights the label SubMnuProgLR in the same pass.
    ''' </summary>
    Private Sub SubMnuProgPR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuProgPR.MouseMove
        SubMnuProgLR.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuProgPR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' The label's leave resets the same pair as the icon's leave above.
    ''' </summary>
    Private Sub SubMnuProgLR_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuProgLR.MouseLeave
        SubMnuProgLR.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuProgPR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' The label's hover matches the icon's, so both halves light together.
    ''' </summary>
    Private Sub SubMnuProgLR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuProgLR.MouseMove
        SubMnuProgLR.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuProgPR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' Leaving this icon resets both it and the label SubMnuProgLCFG.
    ''' </summary>
    Private Sub SubMnuProgPCFG_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuProgPCFG.MouseLeave
        SubMnuProgLCFG.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuProgPCFG.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Hovering this icon lights both halves of the pair.
    ''' </summary>
    Private Sub SubMnuProgPCFG_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuProgPCFG.MouseMove
        SubMnuProgLCFG.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuProgPCFG.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The label's leave resets the same two controls as the icon's.
    ''' </summary>
    Private Sub SubMnuProgLCFG_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuProgLCFG.MouseLeave
        SubMnuProgLCFG.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuProgPCFG.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' The label's hover lights both halves.
    ''' </summary>
    Private Sub SubMnuProgLCFG_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuProgLCFG.MouseMove
        SubMnuProgLCFG.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuProgPCFG.BackColor = Color.FromArgb(154, 154, 154)
    End Sub


#End Region
#Region "Submenú REC FRU VEGETALES"

    ''' <summary>
    ''' Leaving this icon resets both it and the label SubMnuRecFruLR.
    ''' </summary>
    Private Sub SubMnuRecFruPR_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuRecFruPR.MouseLeave
        SubMnuRecFruLR.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuRecFruPR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Hovering this icon lights both halves.
    ''' </summary>
    Private Sub SubMnuRecFruPR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuRecFruPR.MouseMove
        SubMnuRecFruLR.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuRecFruPR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The label's leave does the same reset as the icon's.
    ''' </summary>
    Private Sub SubMnuRecFruLR_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuRecFruLR.MouseLeave
        SubMnuRecFruLR.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuRecFruPR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' The label's hover lights both halves.
    ''' </summary>
    Private Sub SubMnuRecFruLR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuRecFruLR.MouseMove
        SubMnuRecFruLR.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuRecFruPR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub


#End Region
#Region "Submenú Reecepción de Palets"

    ''' <summary>
    ''' Leaving this label resets both it and the icon SubMnuReePalPP.
    ''' </summary>
    Private Sub SubMnuReePalLP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuReePalLP.MouseLeave
        SubMnuReePalLP.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuReePalPP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Hovering this label lights both halves.
    ''' </summary>
    Private Sub SubMnuReePalLP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuReePalLP.MouseMove
        SubMnuReePalLP.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuReePalPP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The icon's leave resets the same pair.
    ''' </summary>
    Private Sub SubMnuReePalPP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuReePalPP.MouseLeave
        SubMnuReePalLP.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuReePalPP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' The icon's hover lights both halves.
    ''' </summary>
    Private Sub SubMnuReePalPP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuReePalPP.MouseMove
        SubMnuReePalLP.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuReePalPP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub


#End Region
#Region "Submenú Resultados Broking"

    ''' <summary>
    ''' Leaving this label resets both it and the icon SubMnuResbdPH.
    ''' </summary>
    Private Sub SubMnuResbdLH_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuResbdLH.MouseLeave
        SubMnuResbdLH.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuResbdPH.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Hovering this label lights both halves.
    ''' </summary>
    Private Sub SubMnuResbdLH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuResbdLH.MouseMove
        SubMnuResbdLH.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuResbdPH.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The icon's leave resets the same pair.
    ''' </summary>
    Private Sub SubMnuResbdPH_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuResbdPH.MouseLeave
        SubMnuResbdLH.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuResbdPH.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' The icon's hover lights both halves.
    ''' </summary>
    Private Sub SubMnuResbdPH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuResbdPH.MouseMove
        SubMnuResbdLH.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuResbdPH.BackColor = Color.FromArgb(154, 154, 154)
    End Sub


#End Region
    ''' <summary>
    ''' The scheduling submenu pair uses the same two colors and updates both halves on every event.
    ''' </summary>
    Private Sub SubMnuRSLProg_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuRSLProg.MouseLeave
        SubMnuRSPProg.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuRSLProg.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Hovering the label also lights the icon SubMnuRSPProg.
    ''' </summary>
    Private Sub SubMnuRSLProg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuRSLProg.MouseMove
        SubMnuRSPProg.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuRSLProg.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The icon's leave resets the same two controls as the label's.
    ''' </summary>
    Private Sub SubMnuRSPProg_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuRSPProg.MouseLeave
        SubMnuRSPProg.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuRSLProg.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' The icon's hover lights both halves.
    ''' </summary>
    Private Sub SubMnuRSPProg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuRSPProg.MouseMove
        SubMnuRSPProg.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuRSLProg.BackColor = Color.FromArgb(154, 154, 154)
    End Sub


#Region "Submenú Segumiento Recepción"

    ''' <summary>
    ''' Leaving this label resets both it and the icon SubMnuSegPR.
    ''' </summary>
    Private Sub SubMnuSegLR_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuSegLR.MouseLeave
        SubMnuSegPR.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuSegLR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Hovering this label lights both halves.
    ''' </summary>
    Private Sub SubMnuSegLR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuSegLR.MouseMove
        SubMnuSegPR.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuSegLR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The icon's leave resets the same pair.
    ''' </summary>
    Private Sub SubMnuSegPR_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuSegPR.MouseLeave
        SubMnuSegPR.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuSegLR.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' The icon's hover lights both halves.
    ''' </summary>
    Private Sub SubMnuSegPR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuSegPR.MouseMove
        SubMnuSegPR.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuSegLR.BackColor = Color.FromArgb(154, 154, 154)
    End Sub


#End Region
#Region "Submenú Ubicación de Palets"

    ''' <summary>
    ''' Leaving this label resets both it and the icon SubMnuUbiPalPP.
    ''' </summary>
    Private Sub SubMnuUbiPalLP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuUbiPalLP.MouseLeave
        SubMnuUbiPalPP.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuUbiPalLP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Hovering this label lights both halves.
    ''' </summary>
    Private Sub SubMnuUbiPalLP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuUbiPalLP.MouseMove
        SubMnuUbiPalPP.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuUbiPalLP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub

    ''' <summary>
    ''' The icon's leave resets the same pair.
    ''' </summary>
    Private Sub SubMnuUbiPalPP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuUbiPalPP.MouseLeave
        SubMnuUbiPalPP.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuUbiPalLP.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' The icon's hover lights both halves.
    ''' </summary>
    Private Sub SubMnuUbiPalPP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuUbiPalPP.MouseMove
        SubMnuUbiPalPP.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuUbiPalLP.BackColor = Color.FromArgb(154, 154, 154)
    End Sub


#End Region

#Region "Menú de Confifuracion"
    ''' <summary>
    ''' This opens the users screen inside PanelContenedor rather than as a separate window.
    ''' </summary>
    Private Sub SubMnuUsuaLCFG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuUsuaLCFG.Click
        ' Clear detaches whatever screen was docked there, so only one screen fills the content
        ' area. Clicking again removes FrmCatalogo_Usuarios and adds it back, so it never appears twice.
        ' Clear does not dispose the controls it removes.
        If PanelContenedor.Controls.Count > 0 Then
            ' Clear removes every child in one call. The Count test only skips the call when the
            ' panel is already empty.
            PanelContenedor.Controls.Clear()
        End If

        ' A Form can be added to another control's Controls only while TopLevel is False. Adding a
        ' top-level form throws ArgumentException, so this must come before Controls.Add.
        FrmCatalogo_Usuarios.TopLevel = False
        ' With no border or title bar, the embedded screen cannot be moved or resized on its own
        ' inside the panel.
        FrmCatalogo_Usuarios.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ' Dock Fill sizes the form to PanelContenedor and keeps it matched when the panel resizes.
        FrmCatalogo_Usuarios.Dock = DockStyle.Fill
        ' Adding the form makes PanelContenedor its parent, so it is drawn inside the panel and
        ' Dock Fill is measured against the panel's client area.
        PanelContenedor.Controls.Add(FrmCatalogo_Usuarios)
        ' A form added as a child control stays hidden until Show is called.
        FrmCatalogo_Usuarios.Show()


    End Sub

    ''' <summary>
    ''' Leaving the users label resets both it and the icon SubMnuUsuaPCFG.
    ''' </summary>
    Private Sub SubMnuUsuaLCFG_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuUsuaLCFG.MouseLeave
        SubMnuUsuaPCFG.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuUsuaLCFG.BackColor = Color.FromArgb(7, 36, 51)
    End Sub

    ''' <summary>
    ''' Hovering the users label lights both halves.
    ''' </summary>
    Private Sub SubMnuUsuaLCFG_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubMnuUsuaLCFG.MouseMove
        SubMnuUsuaPCFG.BackColor = Color.FromArgb(154, 154, 154)
        SubMnuUsuaLCFG.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' This repeats the label's click step for step. Keep the two in sync, or the icon and the
    ''' label would open the screen differently.
    ''' </summary>
    Private Sub SubMnuUsuaPCFG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMnuUsuaPCFG.Click
        ' This is the same clearing step as the label handler. Without it, a screen docked earlier
        ' would stay in the panel alongside this one.
        If PanelContenedor.Controls.Count > 0 Then
            PanelContenedor.Controls.Clear()
        End If

        ' TopLevel must be False before Controls.Add below, just as in the label handler.
        FrmCatalogo_Usuarios.TopLevel = False
        FrmCatalogo_Usuarios.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        FrmCatalogo_Usuarios.Dock = DockStyle.Fill
        PanelContenedor.Controls.Add(FrmCatalogo_Usuarios)
        ' As with the label, the form stays hidden until Show is called.
        FrmCatalogo_Usuarios.Show()
    End Sub

    ''' <summary>
    ''' Leaving the icon resets both users halves, the same as the label's leave above.
    ''' </summary>
    Private Sub SubMnuUsuaPCFG_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMnuUsuaPCFG.MouseLeave
        SubMnuUsuaPCFG.BackColor = Color.FromArgb(7, 36, 51)
        SubMnuUsuaLCFG.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
#End Region

End Class
