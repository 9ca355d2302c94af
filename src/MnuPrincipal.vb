' Runs a main menu window built from panel-and-label pairs, with groups of entries placed on
' separate menu panels that are swapped in and out at the same spot. Every pair has MouseMove
' handlers that paint both controls gray (154, 154, 154) and MouseLeave handlers that restore the
' resting color (7, 36, 51), so the two controls of a pair always change color together. Clicking
' a top-level entry makes one menu panel visible, hides either PMnuCatalogos or PMnuConfig, and
' moves the shown panel to (0, 75). Clicking a catalog entry opens that catalog's form with
' ShowDialog, which blocks this window until the dialog closes. The only state involved is the
' Visible, Location and BackColor of the controls; no fields are declared here.
Partial Public Class MnuPrincipal
    Inherits Form

    ''' <summary>
    ''' Every handler below is tied to its control through a Handles clause, which VB connects when
    ''' the control field is assigned, so the controls must be built by InitializeComponent before
    ''' any pair reacts to the mouse or to clicks.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "SubMenuPC-Cliente"
    ''' <summary>
    ''' The Handles clause, not the method name, decides which control this serves: a click on
    ''' SClienteCatalogoPanel opens FrmClientes as a modal dialog through VB's default form
    ''' instance, and the call returns only after that dialog is closed. The label half of this pair
    ''' is handled further down, in the SubMenuLC-Cliente region.
    ''' </summary>
    Private Sub SubMnuAcoPC_Click(sender As Object, e As EventArgs) Handles SClienteCatalogoPanel.Click
        FrmClientes.ShowDialog()
    End Sub
    ''' <summary>
    ''' Both the panel and its label are reset, not just the sender, so the pair never shows two
    ''' different colors after the pointer leaves.
    ''' </summary>
    Private Sub SubMnuAcoPC_MouseLeave(sender As Object, e As EventArgs) Handles SClienteCatalogoPanel.MouseLeave
        Me.SClienteCatalogoPanel.BackColor = Color.FromArgb(7, 36, 51)
        Me.SClienteCatalogoLabel.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    ''' <summary>
    ''' MouseMove is used instead of MouseEnter, so the gray is reassigned on every pointer
    ''' movement. For example, when the pointer crosses from the label onto the panel, the label's
    ''' leave handler first resets the pair to (7, 36, 51), and the next movement over the panel
    ''' paints it gray again.
    ''' </summary>
    Private Sub SubMnuAcoPC_MouseMove(sender As Object, e As MouseEventArgs) Handles SClienteCatalogoPanel.MouseMove
        Me.SClienteCatalogoPanel.BackColor = Color.FromArgb(154, 154, 154)
        Me.SClienteCatalogoLabel.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#End Region
#Region "MenuPC"
    ''' <summary>
    ''' MnuCatPC and MnuCatLC form one top-level entry. Whichever of the two the pointer leaves,
    ''' both are returned to the resting color.
    ''' </summary>
    Private Sub MnuCatPC_MouseLeave(sender As Object, e As EventArgs) Handles MnuCatPC.MouseLeave
        MnuCatPC.BackColor = Color.FromArgb(7, 36, 51)
        MnuCatLC.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    ''' <summary>
    ''' This mirrors the label's MouseMove handler below, so hovering either control highlights the
    ''' whole entry.
    ''' </summary>
    Private Sub MnuCatPC_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuCatPC.MouseMove
        MnuCatPC.BackColor = Color.FromArgb(154, 154, 154)
        MnuCatLC.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' Shows PMnuPrincipal, hides PMnuCatalogos, and places PMnuPrincipal at x 0, y 75 of its
    ''' container. Only these two panels change; any other menu panel keeps its current Visible
    ''' value.
    ''' </summary>
    Private Sub MnuCatPC_Click(sender As Object, e As EventArgs) Handles MnuCatPC.Click
        PMnuPrincipal.Visible = True
        PMnuCatalogos.Visible = False
        PMnuPrincipal.Location = New Point(0, 75)
    End Sub
    ''' <summary>
    ''' This gives the same result as MnuCatPC_Click, so clicking the label or the panel behaves the
    ''' same. A change to the panel swap has to be made in both handlers.
    ''' </summary>
    Private Sub MnuCatLC_Click(sender As Object, e As EventArgs) Handles MnuCatLC.Click
        PMnuPrincipal.Visible = True
        PMnuCatalogos.Visible = False
        PMnuPrincipal.Location = New Point(0, 75)
    End Sub
    ''' <summary>
    ''' This is the label-side copy of MnuCatPC_MouseLeave. It resets both controls for the same
    ''' reason.
    ''' </summary>
    Private Sub MnuCatLC_MouseLeave(sender As Object, e As EventArgs) Handles MnuCatLC.MouseLeave
        MnuCatPC.BackColor = Color.FromArgb(7, 36, 51)
        MnuCatLC.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    ''' <summary>
    ''' This repeats the gray assignment on every movement over the label, so crossing from the
    ''' panel re-highlights the pair after the panel's leave handler has reset it.
    ''' </summary>
    Private Sub MnuCatLC_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuCatLC.MouseMove
        MnuCatPC.BackColor = Color.FromArgb(154, 154, 154)
        MnuCatLC.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#Region "SubMenu-Hueveria"
    ''' <summary>
    ''' A click on the SProveedoresCatalogoPanel opens FrmProveedores modally. The label's click
    ''' handler below opens the same form, so either part of the pair works as the button.
    ''' </summary>
    Private Sub SubMnuHuePC_Click(sender As Object, e As EventArgs) Handles SProveedoresCatalogoPanel.Click
        FrmProveedores.ShowDialog()
    End Sub
    ''' <summary>
    ''' This restores both Proveedores controls to (7, 36, 51) when the pointer leaves the panel.
    ''' </summary>
    Private Sub SubMnuHuePC_MouseLeave(sender As Object, e As EventArgs) Handles SProveedoresCatalogoPanel.MouseLeave
        SProveedoresCatalogoPanel.BackColor = Color.FromArgb(7, 36, 51)
        SProveedoresCatalogoLabel.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    ''' <summary>
    ''' This highlights both Proveedores controls while the pointer moves over the panel.
    ''' </summary>
    Private Sub SubMnuHuePC_MouseMove(sender As Object, e As MouseEventArgs) Handles SProveedoresCatalogoPanel.MouseMove
        SProveedoresCatalogoPanel.BackColor = Color.FromArgb(154, 154, 154)
        SProveedoresCatalogoLabel.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' This duplicates the panel's click so that a click landing on the label text also opens
    ''' FrmProveedores.
    ''' </summary>
    Private Sub SubMnuHueLC_Click(sender As Object, e As EventArgs) Handles SProveedoresCatalogoLabel.Click
        FrmProveedores.ShowDialog()
    End Sub
    ''' <summary>
    ''' This is the label-side reset for the Proveedores pair. It matches the panel's leave handler.
    ''' </summary>
    Private Sub SubMnuHueLC_MouseLeave(sender As Object, e As EventArgs) Handles SProveedoresCatalogoLabel.MouseLeave
        SProveedoresCatalogoPanel.BackColor = Color.FromArgb(7, 36, 51)
        SProveedoresCatalogoLabel.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub SubMnuHueLC_MouseMove(sender As Object, e As MouseEventArgs) Handles SProveedoresCatalogoLabel.MouseMove
        SProveedoresCatalogoPanel.BackColor = Color.FromArgb(154, 154, 154)
        SProveedoresCatalogoLabel.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#End Region
#Region "SubMenu-Transportistas"
    ''' <summary>
    ''' Clicks on the STransportistasCatalogoPanel open FrmTransportistas as a modal dialog. The
    ''' label's click handler below does the same.
    ''' </summary>
    Private Sub SubMnuProPC_Click(sender As Object, e As EventArgs) Handles STransportistasCatalogoPanel.Click
        FrmTransportistas.ShowDialog()
    End Sub
    ''' <summary>
    ''' This resets the Transportistas pair together when the pointer leaves the panel.
    ''' </summary>
    Private Sub SubMnuProPC_MouseLeave(sender As Object, e As EventArgs) Handles STransportistasCatalogoPanel.MouseLeave
        STransportistasCatalogoPanel.BackColor = Color.FromArgb(7, 36, 51)
        STransportistasCatalogoLabel.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    ''' <summary>
    ''' Gray is applied to both Transportistas controls on each pointer movement over the panel.
    ''' </summary>
    Private Sub SubMnuProPC_MouseMove(sender As Object, e As MouseEventArgs) Handles STransportistasCatalogoPanel.MouseMove
        STransportistasCatalogoPanel.BackColor = Color.FromArgb(154, 154, 154)
        STransportistasCatalogoLabel.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' A click on the label gives the same modal FrmTransportistas as a click on the panel.
    ''' </summary>
    Private Sub SubMnuProLC_Click(sender As Object, e As EventArgs) Handles STransportistasCatalogoLabel.Click
        FrmTransportistas.ShowDialog()
    End Sub
    ''' <summary>
    ''' This is the label-side reset, kept identical to the panel's so the pair always matches.
    ''' </summary>
    Private Sub SubMnuProLC_MouseLeave(sender As Object, e As EventArgs) Handles STransportistasCatalogoLabel.MouseLeave
        STransportistasCatalogoPanel.BackColor = Color.FromArgb(7, 36, 51)
        STransportistasCatalogoLabel.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub SubMnuProLC_MouseMove(sender As Object, e As MouseEventArgs) Handles STransportistasCatalogoLabel.MouseMove
        STransportistasCatalogoPanel.BackColor = Color.FromArgb(154, 154, 154)
        STransportistasCatalogoLabel.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#End Region
#Region "SubMenu-Almacen"
    Private Sub SubMnuAlmPC_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub SubMnuAlmLC_Click(sender As Object, e As EventArgs)

    End Sub
#End Region
#Region "SubMenu-Presentaciones de Paquete"
    ''' <summary>
    ''' The method names here use SubMnuPre and SubMnuEmp, but the Handles clauses bind them to the
    ''' SPresentaciones pair. A panel click opens FrmPresentaciones modally.
    ''' </summary>
    Private Sub SubMnuPrePC_Click(sender As Object, e As EventArgs) Handles SPresentacionesCatalogoPanel.Click
        FrmPresentaciones.ShowDialog()
    End Sub
    ''' <summary>
    ''' This returns both SPresentaciones controls to the resting color when the pointer leaves the
    ''' panel.
    ''' </summary>
    Private Sub SubMnuEmpPC_MouseLeave(sender As Object, e As EventArgs) Handles SPresentacionesCatalogoPanel.MouseLeave
        SPresentacionesCatalogoPanel.BackColor = Color.FromArgb(7, 36, 51)
        SPresentacionesCatalogoLabel.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    ''' <summary>
    ''' This highlights the SPresentaciones pair while the pointer moves over the panel.
    ''' </summary>
    Private Sub SubMnuEmpPC_MouseMove(sender As Object, e As MouseEventArgs) Handles SPresentacionesCatalogoPanel.MouseMove
        SPresentacionesCatalogoPanel.BackColor = Color.FromArgb(154, 154, 154)
        SPresentacionesCatalogoLabel.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' A click on the label opens the same FrmPresentaciones dialog as a click on the panel.
    ''' </summary>
    Private Sub SubMnuPreLC_Click(sender As Object, e As EventArgs) Handles SPresentacionesCatalogoLabel.Click
        FrmPresentaciones.ShowDialog()
    End Sub
    Private Sub SubMnuEmpLC_MouseLeave(sender As Object, e As EventArgs) Handles SPresentacionesCatalogoLabel.MouseLeave
        SPresentacionesCatalogoPanel.BackColor = Color.FromArgb(7, 36, 51)
        SPresentacionesCatalogoLabel.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub SubMnuEmpLC_MouseMove(sender As Object, e As MouseEventArgs) Handles SPresentacionesCatalogoLabel.MouseMove
        SPresentacionesCatalogoPanel.BackColor = Color.FromArgb(154, 154, 154)
        SPresentacionesCatalogoLabel.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#End Region
#Region "SubMenu-Formulas"
    ''' <summary>
    ''' Clicks on the SFormulasCatalogoPanel open FrmFormulas modally. The label's click handler
    ''' below does the same.
    ''' </summary>
    Private Sub SubMnuUMPC_Click(sender As Object, e As EventArgs) Handles SFormulasCatalogoPanel.Click
        FrmFormulas.ShowDialog()
    End Sub
    ''' <summary>
    ''' This resets both SFormulas controls when the pointer leaves the panel.
    ''' </summary>
    Private Sub SubMnuUMPC_MouseLeave(sender As Object, e As EventArgs) Handles SFormulasCatalogoPanel.MouseLeave
        SFormulasCatalogoPanel.BackColor = Color.FromArgb(7, 36, 51)
        SFormulasCatalogoLabel.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    ''' <summary>
    ''' This paints both SFormulas controls gray on every movement over the panel.
    ''' </summary>
    Private Sub SubMnuUMPC_MouseMove(sender As Object, e As MouseEventArgs) Handles SFormulasCatalogoPanel.MouseMove
        SFormulasCatalogoPanel.BackColor = Color.FromArgb(154, 154, 154)
        SFormulasCatalogoLabel.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' This duplicates the panel click for the SFormulas label.
    ''' </summary>
    Private Sub SubMnuUMLC_Click(sender As Object, e As EventArgs) Handles SFormulasCatalogoLabel.Click
        FrmFormulas.ShowDialog()
    End Sub
    Private Sub SubMnuUMLC_MouseLeave(sender As Object, e As EventArgs) Handles SFormulasCatalogoLabel.MouseLeave
        SFormulasCatalogoPanel.BackColor = Color.FromArgb(7, 36, 51)
        SFormulasCatalogoLabel.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub SubMnuUMLC_MouseMove(sender As Object, e As MouseEventArgs) Handles SFormulasCatalogoLabel.MouseMove
        SFormulasCatalogoPanel.BackColor = Color.FromArgb(154, 154, 154)
        SFormulasCatalogoLabel.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#End Region
#Region "SubMenu-Reposteria/Pasteleria"
    Private Sub SubMnuPaqPC_Click(sender As Object, e As EventArgs)
        FrmFormulas.ShowDialog()
    End Sub
    Private Sub SubMnuPaqLC_Click(sender As Object, e As EventArgs)
        FrmFormulas.ShowDialog()
    End Sub
#End Region
#Region "SubMenu-Recubrimientos"
    ''' <summary>
    ''' A click on the SProductosCatalogoPanel opens FrmMateriales as a modal dialog.
    ''' </summary>
    Private Sub SProductosCatalogoPanel_Click(sender As Object, e As EventArgs) Handles SProductosCatalogoPanel.Click
        FrmMateriales.ShowDialog()
    End Sub
    ''' <summary>
    ''' This resets the SProductos pair when the pointer leaves the panel.
    ''' </summary>
    Private Sub SubMnuRecPC_MouseLeave(sender As Object, e As EventArgs) Handles SProductosCatalogoPanel.MouseLeave
        SProductosCatalogoPanel.BackColor = Color.FromArgb(7, 36, 51)
        SProductosCatalogoLabel.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub SubMnuRecPC_MouseMove(sender As Object, e As MouseEventArgs) Handles SProductosCatalogoPanel.MouseMove
        SProductosCatalogoPanel.BackColor = Color.FromArgb(154, 154, 154)
        SProductosCatalogoLabel.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' The label-side leave handler resets both SProductos controls, matching the panel's behavior.
    ''' </summary>
    Private Sub SubMnuRecLC_MouseLeave(sender As Object, e As EventArgs) Handles SProductosCatalogoLabel.MouseLeave
        SProductosCatalogoPanel.BackColor = Color.FromArgb(7, 36, 51)
        SProductosCatalogoLabel.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    ''' <summary>
    ''' Movement over the SProductos label highlights both controls, so the label and panel read as
    ''' one entry.
    ''' </summary>
    Private Sub SubMnuRecLC_MouseMove(sender As Object, e As MouseEventArgs) Handles SProductosCatalogoLabel.MouseMove
        SProductosCatalogoPanel.BackColor = Color.FromArgb(154, 154, 154)
        SProductosCatalogoLabel.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#End Region
#Region "SubMenu-Clientes"
    Private Sub SubMnuCliPC_Click(sender As Object, e As EventArgs)
        FrmClientes.ShowDialog()
    End Sub
    Private Sub SubMnuCliLC_Click(sender As Object, e As EventArgs)

    End Sub
#End Region
#Region "SubMenu-Uso de Almacen"
    ''' <summary>
    ''' Clicks on the SAlmacenesCatalogoPanel open FrmAlmacenes modally. The label's click handler
    ''' below opens the same dialog.
    ''' </summary>
    Private Sub SubMnuProvPC_Click(sender As Object, e As EventArgs) Handles SAlmacenesCatalogoPanel.Click
        FrmAlmacenes.ShowDialog()
    End Sub
    ''' <summary>
    ''' This restores both SAlmacenes controls to (7, 36, 51) when the pointer leaves the panel.
    ''' </summary>
    Private Sub SubMnuProvPC_MouseLeave(sender As Object, e As EventArgs) Handles SAlmacenesCatalogoPanel.MouseLeave
        SAlmacenesCatalogoPanel.BackColor = Color.FromArgb(7, 36, 51)
        SAlmacenesCatalogoLabel.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub SubMnuProvPC_MouseMove(sender As Object, e As MouseEventArgs) Handles SAlmacenesCatalogoPanel.MouseMove
        SAlmacenesCatalogoPanel.BackColor = Color.FromArgb(154, 154, 154)
        SAlmacenesCatalogoLabel.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' A click on the SAlmacenes label gives the same result as a click on the panel.
    ''' </summary>
    Private Sub SubMnuProvLC_Click(sender As Object, e As EventArgs) Handles SAlmacenesCatalogoLabel.Click
        FrmAlmacenes.ShowDialog()
    End Sub
    Private Sub SubMnuProvLC_MouseLeave(sender As Object, e As EventArgs) Handles SAlmacenesCatalogoLabel.MouseLeave
        SAlmacenesCatalogoPanel.BackColor = Color.FromArgb(7, 36, 51)
        SAlmacenesCatalogoLabel.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub SubMnuProvLC_MouseMove(sender As Object, e As MouseEventArgs) Handles SAlmacenesCatalogoLabel.MouseMove
        SAlmacenesCatalogoPanel.BackColor = Color.FromArgb(154, 154, 154)
        SAlmacenesCatalogoLabel.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#End Region
#Region "SubMenu-Material"
    ''' <summary>
    ''' Clicks on the SUnidadMedidaCatalogoPanel open FrmUnidadMedida modally. The label's click
    ''' handler opens the same form.
    ''' </summary>
    Private Sub SubMnuMatPC_Click(sender As Object, e As EventArgs) Handles SUnidadMedidaCatalogoPanel.Click
        FrmUnidadMedida.ShowDialog()
    End Sub
    ''' <summary>
    ''' This resets the SUnidadMedida pair together when the pointer leaves the panel.
    ''' </summary>
    Private Sub SubMnuMatPC_MouseLeave(sender As Object, e As EventArgs) Handles SUnidadMedidaCatalogoPanel.MouseLeave
        SUnidadMedidaCatalogoPanel.BackColor = Color.FromArgb(7, 36, 51)
        SUnidadMedidaCatalogoLabel.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub SubMnuMatPC_MouseMove(sender As Object, e As MouseEventArgs) Handles SUnidadMedidaCatalogoPanel.MouseMove
        SUnidadMedidaCatalogoPanel.BackColor = Color.FromArgb(154, 154, 154)
        SUnidadMedidaCatalogoLabel.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' A click on the SUnidadMedida label opens the same FrmUnidadMedida dialog as a click on the
    ''' panel.
    ''' </summary>
    Private Sub SubMnuMatLC_Click(sender As Object, e As EventArgs) Handles SUnidadMedidaCatalogoLabel.Click
        FrmUnidadMedida.ShowDialog()
    End Sub
    Private Sub SubMnuMatLC_MouseLeave(sender As Object, e As EventArgs) Handles SUnidadMedidaCatalogoLabel.MouseLeave
        SUnidadMedidaCatalogoPanel.BackColor = Color.FromArgb(7, 36, 51)
        SUnidadMedidaCatalogoLabel.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub SubMnuMatLC_MouseMove(sender As Object, e As MouseEventArgs) Handles SUnidadMedidaCatalogoLabel.MouseMove
        SUnidadMedidaCatalogoPanel.BackColor = Color.FromArgb(154, 154, 154)
        SUnidadMedidaCatalogoLabel.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#End Region
#Region "SubMenu-TipoContacto"
    ''' <summary>
    ''' The STrabajadores pair is recolored here; leaving the panel resets both controls.
    ''' </summary>
    Private Sub SubMnuTCPC_MouseLeave(sender As Object, e As EventArgs) Handles STrabajadoresCatalogoPanel.MouseLeave
        STrabajadoresCatalogoPanel.BackColor = Color.FromArgb(7, 36, 51)
        STrabajadoresCatalogoLabel.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub SubMnuTCPC_MouseMove(sender As Object, e As MouseEventArgs) Handles STrabajadoresCatalogoPanel.MouseMove
        STrabajadoresCatalogoPanel.BackColor = Color.FromArgb(154, 154, 154)
        STrabajadoresCatalogoLabel.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' This label-side leave handler keeps the STrabajadores pair the same color as the panel after
    ''' the pointer exits.
    ''' </summary>
    Private Sub SubMnuTCLC_MouseLeave(sender As Object, e As EventArgs) Handles STrabajadoresCatalogoLabel.MouseLeave
        STrabajadoresCatalogoPanel.BackColor = Color.FromArgb(7, 36, 51)
        STrabajadoresCatalogoLabel.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub SubMnuTCLC_MouseMove(sender As Object, e As MouseEventArgs) Handles STrabajadoresCatalogoLabel.MouseMove
        STrabajadoresCatalogoPanel.BackColor = Color.FromArgb(154, 154, 154)
        STrabajadoresCatalogoLabel.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#End Region
#End Region
#Region "MenuPCFG"
    ''' <summary>
    ''' Shows PMnuConfig at (0, 75) and hides PMnuCatalogos. MnuConfigLC_Click in the SubMenuLCFG
    ''' region does the same, so a change here must be copied there.
    ''' </summary>
    Private Sub MnuConfigPC_Click(sender As Object, e As EventArgs) Handles MnuConfigPC.Click
        PMnuConfig.Visible = True
        PMnuCatalogos.Visible = False
        PMnuConfig.Location = New Point(0, 75)
    End Sub
    ''' <summary>
    ''' This resets the MnuConfig pair whichever control the pointer leaves from.
    ''' </summary>
    Private Sub MnuConfigPC_MouseLeave(sender As Object, e As EventArgs) Handles MnuConfigPC.MouseLeave
        MnuConfigPC.BackColor = Color.FromArgb(7, 36, 51)
        MnuConfigLC.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub MnuConfigPC_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuConfigPC.MouseMove
        MnuConfigPC.BackColor = Color.FromArgb(154, 154, 154)
        MnuConfigLC.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    Private Sub MnuConfigLC_MouseLeave(sender As Object, e As EventArgs) Handles MnuConfigLC.MouseLeave
        MnuConfigPC.BackColor = Color.FromArgb(7, 36, 51)
        MnuConfigLC.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub MnuConfigLC_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuConfigLC.MouseMove
        MnuConfigPC.BackColor = Color.FromArgb(154, 154, 154)
        MnuConfigLC.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#End Region
#Region "Menu-Herramientas"
    ''' <summary>
    ''' Leaving MnuHerrPC resets both controls of the Herramientas entry.
    ''' </summary>
    Private Sub MnuHerrPC_MouseLeave(sender As Object, e As EventArgs) Handles MnuHerrPC.MouseLeave
        MnuHerrPC.BackColor = Color.FromArgb(7, 36, 51)
        MnuHerrLC.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub MnuHerrPC_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuHerrPC.MouseMove
        MnuHerrPC.BackColor = Color.FromArgb(154, 154, 154)
        MnuHerrLC.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' Shows PMnuHerra at (0, 75) and hides only PMnuCatalogos. MnuHerrPC_Click below has the same
    ''' effect.
    ''' </summary>
    Private Sub MnuHerrLC_Click(sender As Object, e As EventArgs) Handles MnuHerrLC.Click
        PMnuHerra.Visible = True
        PMnuCatalogos.Visible = False
        PMnuHerra.Location = New Point(0, 75)
    End Sub
    Private Sub MnuHerrPC_Click(sender As Object, e As EventArgs) Handles MnuHerrPC.Click
        PMnuHerra.Visible = True
        PMnuCatalogos.Visible = False
        PMnuHerra.Location = New Point(0, 75)
    End Sub
    Private Sub MnuHerrLC_MouseLeave(sender As Object, e As EventArgs) Handles MnuHerrLC.MouseLeave
        MnuHerrPC.BackColor = Color.FromArgb(7, 36, 51)
        MnuHerrLC.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub MnuHerrLC_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuHerrLC.MouseMove
        MnuHerrPC.BackColor = Color.FromArgb(154, 154, 154)
        MnuHerrLC.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#End Region
#Region "Menu-Produccion"
    ''' <summary>
    ''' Leaving MnuProPC resets both controls of the Produccion entry.
    ''' </summary>
    Private Sub MnuProPC_MouseLeave(sender As Object, e As EventArgs) Handles MnuProPC.MouseLeave
        MnuProPC.BackColor = Color.FromArgb(7, 36, 51)
        MnuProLC.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub MnuProPC_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuProPC.MouseMove
        MnuProPC.BackColor = Color.FromArgb(154, 154, 154)
        MnuProLC.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' This hides PMnuCatalogos before showing PMnuPro, which is the opposite order from the
    ''' catalog and config handlers. Both changes happen inside the handler before the window
    ''' repaints, so the end state is the same: only PMnuPro is newly visible, at (0, 75).
    ''' </summary>
    Private Sub MnuProLC_Click(sender As Object, e As EventArgs) Handles MnuProLC.Click
        PMnuCatalogos.Visible = False
        PMnuPro.Visible = True
        PMnuPro.Location = New Point(0, 75)
    End Sub
    ''' <summary>
    ''' This gives the same swap as MnuProLC_Click, so the panel and label of the Produccion entry
    ''' act alike.
    ''' </summary>
    Private Sub MnuProPC_Click(sender As Object, e As EventArgs) Handles MnuProPC.Click
        PMnuCatalogos.Visible = False
        PMnuPro.Visible = True
        PMnuPro.Location = New Point(0, 75)
    End Sub
    Private Sub MnuProLC_MouseLeave(sender As Object, e As EventArgs) Handles MnuProLC.MouseLeave
        MnuProPC.BackColor = Color.FromArgb(7, 36, 51)
        MnuProLC.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub MnuProLC_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuProLC.MouseMove
        MnuProPC.BackColor = Color.FromArgb(154, 154, 154)
        MnuProLC.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#End Region
#Region "Menu-Programación"
    ''' <summary>
    ''' Leaving MnuProgPC resets both controls of the Programación entry.
    ''' </summary>
    Private Sub MnuProgPC_MouseLeave(sender As Object, e As EventArgs) Handles MnuProgPC.MouseLeave
        MnuProgPC.BackColor = Color.FromArgb(7, 36, 51)
        MnuProgLC.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub MnuProgPC_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuProgPC.MouseMove
        MnuProgPC.BackColor = Color.FromArgb(154, 154, 154)
        MnuProgLC.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' Hides PMnuCatalogos and shows PMnuProg at (0, 75). MnuProgPC_Click below matches it.
    ''' </summary>
    Private Sub MnuProgLC_Click(sender As Object, e As EventArgs) Handles MnuProgLC.Click
        PMnuCatalogos.Visible = False
        PMnuProg.Visible = True
        PMnuProg.Location = New Point(0, 75)
    End Sub
    Private Sub MnuProgPC_Click(sender As Object, e As EventArgs) Handles MnuProgPC.Click
        PMnuCatalogos.Visible = False
        PMnuProg.Visible = True
        PMnuProg.Location = New Point(0, 75)
    End Sub
    Private Sub MnuProgLC_MouseLeave(sender As Object, e As EventArgs) Handles MnuProgLC.MouseLeave
        MnuProgPC.BackColor = Color.FromArgb(7, 36, 51)
        MnuProgLC.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub MnuProgLC_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuProgLC.MouseMove
        MnuProgPC.BackColor = Color.FromArgb(154, 154, 154)
        MnuProgLC.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#End Region
#Region "Menu-Reportes"
    ''' <summary>
    ''' Leaving MnuRepPC resets both controls of the Reportes entry.
    ''' </summary>
    Private Sub MnuRepPC_MouseLeave(sender As Object, e As EventArgs) Handles MnuRepPC.MouseLeave
        MnuRepPC.BackColor = Color.FromArgb(7, 36, 51)
        MnuRepLC.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub MnuRepPC_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuRepPC.MouseMove
        MnuRepPC.BackColor = Color.FromArgb(154, 154, 154)
        MnuRepLC.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' Hides PMnuCatalogos and shows PMnuReports at (0, 75). MnuRepPC_Click below does the same.
    ''' </summary>
    Private Sub MnuRepLC_Click(sender As Object, e As EventArgs) Handles MnuRepLC.Click
        PMnuCatalogos.Visible = False
        PMnuReports.Visible = True
        PMnuReports.Location = New Point(0, 75)
    End Sub
    Private Sub MnuRepPC_Click(sender As Object, e As EventArgs) Handles MnuRepPC.Click
        PMnuCatalogos.Visible = False
        PMnuReports.Visible = True
        PMnuReports.Location = New Point(0, 75)
    End Sub
    Private Sub MnuRepLC_MouseLeave(sender As Object, e As EventArgs) Handles MnuRepLC.MouseLeave
        MnuRepPC.BackColor = Color.FromArgb(7, 36, 51)
        MnuRepLC.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub MnuRepLC_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuRepLC.MouseMove
        MnuRepPC.BackColor = Color.FromArgb(154, 154, 154)
        MnuRepLC.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#End Region
#Region "SubMenuLC-Cliente"
    ''' <summary>
    ''' This is the label half of the SCliente pair whose panel handlers are at the top of the
    ''' class. A label click opens the same modal FrmClientes.
    ''' </summary>
    Private Sub SubMnuAcoLC_Click(sender As Object, e As EventArgs) Handles SClienteCatalogoLabel.Click
        FrmClientes.ShowDialog()
    End Sub
    ''' <summary>
    ''' This mirrors the panel's leave handler, so leaving either SCliente control resets both.
    ''' </summary>
    Private Sub SubMnuAcoLC_MouseLeave(sender As Object, e As EventArgs) Handles SClienteCatalogoLabel.MouseLeave
        SClienteCatalogoPanel.BackColor = Color.FromArgb(7, 36, 51)
        SClienteCatalogoLabel.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    ''' <summary>
    ''' This mirrors the panel's MouseMove, so the pair re-highlights after crossing between its two
    ''' controls.
    ''' </summary>
    Private Sub SubMnuAcoLC_MouseMove(sender As Object, e As MouseEventArgs) Handles SClienteCatalogoLabel.MouseMove
        SClienteCatalogoPanel.BackColor = Color.FromArgb(154, 154, 154)
        SClienteCatalogoLabel.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#End Region
#Region "SubMenuPCFG"
    Private Sub MnuConfigPCFG_Click(sender As Object, e As EventArgs)
        PMnuConfig.Visible = True
        PMnuCatalogos.Visible = False
        PMnuConfig.Location = New Point(0, 75)
    End Sub
    ''' <summary>
    ''' MnuCatPCFG and MnuCatLCFG form one entry. Leaving either control resets both.
    ''' </summary>
    Private Sub MnuCatPCFG_MouseLeave(sender As Object, e As EventArgs) Handles MnuCatPCFG.MouseLeave
        MnuCatPCFG.BackColor = Color.FromArgb(7, 36, 51)
        MnuCatLCFG.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub MnuCatPCFG_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuCatPCFG.MouseMove
        MnuCatPCFG.BackColor = Color.FromArgb(154, 154, 154)
        MnuCatLCFG.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#End Region
#Region "SubMenuLCFG"
    Private Sub MnuCatLCFG_MouseLeave(sender As Object, e As EventArgs) Handles MnuCatLCFG.MouseLeave
        MnuCatPCFG.BackColor = Color.FromArgb(7, 36, 51)
        MnuCatLCFG.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub MnuCatLCFG_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuCatLCFG.MouseMove
        MnuCatPCFG.BackColor = Color.FromArgb(154, 154, 154)
        MnuCatLCFG.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' This matches MnuConfigPC_Click: PMnuConfig becomes visible at (0, 75) and PMnuCatalogos is
    ''' hidden.
    ''' </summary>
    Private Sub MnuConfigLC_Click(sender As Object, e As EventArgs) Handles MnuConfigLC.Click
        PMnuConfig.Visible = True
        PMnuCatalogos.Visible = False
        PMnuConfig.Location = New Point(0, 75)
    End Sub
    ''' <summary>
    ''' This switches from PMnuConfig back to PMnuPrincipal, placing PMnuPrincipal at the shared (0,
    ''' 75) position.
    ''' </summary>
    Private Sub MnuConLCFG_Click(sender As Object, e As EventArgs) Handles MnuConLCFG.Click
        PMnuPrincipal.Visible = True
        PMnuConfig.Visible = False
        PMnuPrincipal.Location = New Point(0, 75)
    End Sub
    ''' <summary>
    ''' The leave and move handlers for MnuConLCFG also recolor MnuConPCFG, keeping that pair in
    ''' step. The reversed assignment order in the move handler has no effect on the result.
    ''' </summary>
    Private Sub MnuConLCFG_MouseLeave(sender As Object, e As EventArgs) Handles MnuConLCFG.MouseLeave
        MnuConPCFG.BackColor = Color.FromArgb(7, 36, 51)
        MnuConLCFG.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub MnuConLCFG_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuConLCFG.MouseMove
        MnuConLCFG.BackColor = Color.FromArgb(154, 154, 154)
        MnuConPCFG.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' This is the inverse of MnuConfigPC_Click. Starting with catalogs shown, MnuConfigPC_Click
    ''' leaves PMnuConfig visible and PMnuCatalogos hidden, and this handler turns them back.
    ''' Together the two handlers toggle between the panels.
    ''' </summary>
    Private Sub MnuCatLCFG_Click(sender As Object, e As EventArgs) Handles MnuCatLCFG.Click
        PMnuConfig.Visible = False
        PMnuCatalogos.Visible = True
        PMnuCatalogos.Location = New Point(0, 75)
    End Sub
    ''' <summary>
    ''' This gives the same swap as the label's click, so either control of the MnuCatLCFG and
    ''' MnuCatPCFG pair returns to PMnuCatalogos.
    ''' </summary>
    Private Sub MnuCatPCFG_Click(sender As Object, e As EventArgs) Handles MnuCatPCFG.Click
        PMnuConfig.Visible = False
        PMnuCatalogos.Visible = True
        PMnuCatalogos.Location = New Point(0, 75)
    End Sub
#End Region
#Region "Menu-HerramientasLCFG"
    ''' <summary>
    ''' Leaving MnuHerrLCFG resets both controls of this Herramientas pair.
    ''' </summary>
    Private Sub MnuHerrLCFG_MouseLeave(sender As Object, e As EventArgs) Handles MnuHerrLCFG.MouseLeave
        MnuHerrLCFG.BackColor = Color.FromArgb(7, 36, 51)
        MnuHerrPCFG.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub MnuHerrLCFG_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuHerrLCFG.MouseMove
        MnuHerrLCFG.BackColor = Color.FromArgb(154, 154, 154)
        MnuHerrPCFG.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' This panel-side reset matches the label's, so the pair stays in one color.
    ''' </summary>
    Private Sub MnuHerrPCFG_MouseLeave(sender As Object, e As EventArgs) Handles MnuHerrPCFG.MouseLeave
        MnuHerrLCFG.BackColor = Color.FromArgb(7, 36, 51)
        MnuHerrPCFG.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub MnuHerrPCFG_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuHerrPCFG.MouseMove
        MnuHerrLCFG.BackColor = Color.FromArgb(154, 154, 154)
        MnuHerrPCFG.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#End Region
#Region "Menu-ProduccionLCFG"
    ''' <summary>
    ''' Shows PMnuPro at (0, 75) but hides PMnuConfig instead of PMnuCatalogos, unlike
    ''' MnuProLC_Click. MnuProPCFC_Click below behaves the same.
    ''' </summary>
    Private Sub MnuProLCFC_Click(sender As Object, e As EventArgs) Handles MnuProLCFC.Click
        PMnuPro.Visible = True
        PMnuConfig.Visible = False
        PMnuPro.Location = New Point(0, 75)
    End Sub
    Private Sub MnuProPCFC_Click(sender As Object, e As EventArgs) Handles MnuProPCFC.Click
        PMnuPro.Visible = True
        PMnuConfig.Visible = False
        PMnuPro.Location = New Point(0, 75)
    End Sub
    ''' <summary>
    ''' Leaving MnuProLCFC resets both it and MnuProPCFC.
    ''' </summary>
    Private Sub MnuProLCFC_MouseLeave(sender As Object, e As EventArgs) Handles MnuProLCFC.MouseLeave
        MnuProLCFC.BackColor = Color.FromArgb(7, 36, 51)
        MnuProPCFC.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub MnuProLCFC_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuProLCFC.MouseMove
        MnuProLCFC.BackColor = Color.FromArgb(154, 154, 154)
        MnuProPCFC.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#End Region
#Region "Reports"
    ''' <summary>
    ''' Leaving MnuRepLCFC resets both controls of this Reportes pair.
    ''' </summary>
    Private Sub MnuRepLCFC_MouseLeave(sender As Object, e As EventArgs) Handles MnuRepLCFC.MouseLeave
        MnuRepLCFC.BackColor = Color.FromArgb(7, 36, 51)
        MnuRepPCFC.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub MnuRepLCFC_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuRepLCFC.MouseMove
        MnuRepLCFC.BackColor = Color.FromArgb(154, 154, 154)
        MnuRepPCFC.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
    ''' <summary>
    ''' Shows PMnuReports at (0, 75) and hides PMnuConfig, which is the counterpart of
    ''' MnuRepPC_Click.
    ''' </summary>
    Private Sub MnuRepPCFC_Click(sender As Object, e As EventArgs) Handles MnuRepPCFC.Click
        PMnuReports.Visible = True
        PMnuConfig.Visible = False
        PMnuReports.Location = New Point(0, 75)
    End Sub
    ''' <summary>
    ''' Leaving the panel side also resets the label, matching the label's own leave handler.
    ''' </summary>
    Private Sub MnuRepPCFC_MouseLeave(sender As Object, e As EventArgs) Handles MnuRepPCFC.MouseLeave
        MnuRepPCFC.BackColor = Color.FromArgb(7, 36, 51)
        MnuRepLCFC.BackColor = Color.FromArgb(7, 36, 51)
    End Sub
    Private Sub MnuRepPCFC_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuRepPCFC.MouseMove
        MnuRepLCFC.BackColor = Color.FromArgb(154, 154, 154)
        MnuRepPCFC.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#End Region
#Region "Programacion"
    ''' <summary>
    ''' Leaving MnuProgLCFC resets both it and MnuProgPCFC to (7, 36, 51).
    ''' </summary>
    Private Sub MnuProgLCFC_MouseLeave(sender As Object, e As EventArgs) Handles MnuProgLCFC.MouseLeave
        MnuProgLCFC.BackColor = Color.FromArgb(7, 36, 51)
        MnuProgPCFC.BackColor = Color.FromArgb(7, 36, 51)

    End Sub
    ''' <summary>
    ''' This highlights both controls of this Programacion pair on each pointer movement over the
    ''' label.
    ''' </summary>
    Private Sub MnuProgLCFC_MouseMove(sender As Object, e As MouseEventArgs) Handles MnuProgLCFC.MouseMove
        MnuProgLCFC.BackColor = Color.FromArgb(154, 154, 154)
        MnuProgPCFC.BackColor = Color.FromArgb(154, 154, 154)
    End Sub
#End Region
End Class
