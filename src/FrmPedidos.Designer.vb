Partial Public Class FrmPedidos
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel() : Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LTituloForm = New System.Windows.Forms.Label()
        Me.BtnNuevo = New System.Windows.Forms.Button() : Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnEditar = New System.Windows.Forms.Button() : Me.BtnEliminar = New System.Windows.Forms.Button()
        Me.BtnImprimir = New System.Windows.Forms.Button() : Me.Button1 = New System.Windows.Forms.Button()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape3 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.FechaPedido = New System.Windows.Forms.DateTimePicker() : Me.FechaEmbarque = New System.Windows.Forms.DateTimePicker()
        Me.FechaLlegada = New System.Windows.Forms.DateTimePicker()
        Me.TxtCliente = New System.Windows.Forms.TextBox() : Me.TxtRFC = New System.Windows.Forms.TextBox()
        Me.txtNumPedido = New System.Windows.Forms.TextBox() : Me.TxtCodigo = New System.Windows.Forms.TextBox()
        Me.TxtProducto = New System.Windows.Forms.TextBox() : Me.TxtCantidad = New System.Windows.Forms.TextBox()
        Me.BtnBuscaCliente = New System.Windows.Forms.Button() : Me.BtnBuscarProducto = New System.Windows.Forms.Button()
        Me.BtnAgregar = New System.Windows.Forms.Button() : Me.BtnQuitar = New System.Windows.Forms.Button()
        Me.ComboUnidad = New System.Windows.Forms.ComboBox()
        Me.RadioButtonProduccion = New System.Windows.Forms.RadioButton() : Me.RadioButtonID = New System.Windows.Forms.RadioButton()
        Me.Datos_Combo = New System.Windows.Forms.DataGridView()
        Me.LblFolio = New System.Windows.Forms.Label() : Me.lblEstatus = New System.Windows.Forms.Label()
        Me.lblLibras = New System.Windows.Forms.Label() : Me.lblCajas = New System.Windows.Forms.Label()
        Me.lblPiezas = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label() : Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label() : Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label() : Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label() : Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label() : Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label() : Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label() : Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label() : Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label() : Me.Label18 = New System.Windows.Forms.Label()
        CType(Me.Datos_Combo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1: barra de botones
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Coloca(Me.Panel1, Me, "Panel1", "", 0, 0, 900, 64)
        Coloca(Me.BtnNuevo, Me.Panel1, "BtnNuevo", "&Nuevo", 3, 3, 57, 57)
        Coloca(Me.BtnGuardar, Me.Panel1, "BtnGuardar", "&Guardar", 63, 3, 57, 57)
        Coloca(Me.BtnEditar, Me.Panel1, "BtnEditar", "&Editar", 123, 3, 57, 57)
        Coloca(Me.BtnEliminar, Me.Panel1, "BtnEliminar", "E&liminar", 183, 3, 57, 57)
        Coloca(Me.BtnImprimir, Me.Panel1, "BtnImprimir", "&Imprimir", 243, 3, 57, 57)
        Coloca(Me.Button1, Me.Panel1, "Button1", "&Costos", 303, 3, 57, 57)
        Coloca(Me.BtnSalir, Me.Panel1, "BtnSalir", "&Salir", 363, 3, 57, 57)
        Coloca(Me.LTituloForm, Me.Panel1, "LTituloForm", "PEDIDOS", 600, 18, 200, 25)
        Me.LTituloForm.ForeColor = System.Drawing.Color.White
        Me.LTituloForm.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold)
        For Each b As System.Windows.Forms.Control In Me.Panel1.Controls
            b.ForeColor = System.Drawing.Color.White
        Next
        Me.ToolTip1.SetToolTip(Me.Button1, "Listado de costos")
        '
        'Panel2: encabezado
        '
        Coloca(Me.Panel2, Me, "Panel2", "", 10, 72, 880, 150)
        Coloca(Me.Label14, Me.Panel2, "Label14", "FOLIO", 10, 10, 110, 20)
        Coloca(Me.LblFolio, Me.Panel2, "LblFolio", "", 120, 10, 80, 20)
        Coloca(Me.Label12, Me.Panel2, "Label12", "ESTATUS", 220, 10, 80, 20)
        Coloca(Me.lblEstatus, Me.Panel2, "lblEstatus", "", 300, 10, 120, 20)
        Coloca(Me.Label17, Me.Panel2, "Label17", "No. PEDIDO", 440, 10, 90, 20)
        Coloca(Me.txtNumPedido, Me.Panel2, "txtNumPedido", "", 530, 8, 150, 20)
        Coloca(Me.Label5, Me.Panel2, "Label5", "CLIENTE", 10, 40, 110, 20)
        Coloca(Me.TxtCliente, Me.Panel2, "TxtCliente", "", 120, 38, 300, 20)
        Coloca(Me.BtnBuscaCliente, Me.Panel2, "BtnBuscaCliente", "...", 425, 36, 30, 24)
        Coloca(Me.Label13, Me.Panel2, "Label13", "RFC", 470, 40, 60, 20)
        Coloca(Me.TxtRFC, Me.Panel2, "TxtRFC", "", 530, 38, 150, 20)
        Coloca(Me.Label7, Me.Panel2, "Label7", "F. PEDIDO", 10, 70, 110, 20)
        Coloca(Me.FechaPedido, Me.Panel2, "FechaPedido", "", 120, 68, 110, 20)
        Coloca(Me.Label1, Me.Panel2, "Label1", "F. EMBARQUE", 240, 70, 100, 20)
        Coloca(Me.FechaEmbarque, Me.Panel2, "FechaEmbarque", "", 340, 68, 110, 20)
        Coloca(Me.Label18, Me.Panel2, "Label18", "F. LLEGADA", 460, 70, 90, 20)
        Coloca(Me.FechaLlegada, Me.Panel2, "FechaLlegada", "", 550, 68, 110, 20)
        Me.FechaPedido.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.FechaEmbarque.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.FechaLlegada.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Coloca(Me.Label11, Me.Panel2, "Label11", "PROCESO", 10, 100, 110, 20)
        Coloca(Me.RadioButtonProduccion, Me.Panel2, "RadioButtonProduccion", "PRODUCCION", 120, 98, 120, 22)
        Coloca(Me.RadioButtonID, Me.Panel2, "RadioButtonID", "I+D", 250, 98, 80, 22)
        '
        'cuerpo
        '
        Coloca(Me.Label15, Me, "Label15", "CODIGO", 20, 235, 100, 20)
        Coloca(Me.TxtCodigo, Me, "TxtCodigo", "", 20, 255, 100, 20)
        Coloca(Me.Label16, Me, "Label16", "PRESENTACION", 130, 235, 300, 20)
        Coloca(Me.TxtProducto, Me, "TxtProducto", "", 130, 255, 300, 20)
        Coloca(Me.BtnBuscarProducto, Me, "BtnBuscarProducto", "...", 435, 253, 30, 24)
        Coloca(Me.Label2, Me, "Label2", "CANTIDAD", 475, 235, 90, 20)
        Coloca(Me.TxtCantidad, Me, "TxtCantidad", "", 475, 255, 90, 20)
        Coloca(Me.Label6, Me, "Label6", "UNIDAD", 575, 235, 100, 20)
        Coloca(Me.ComboUnidad, Me, "ComboUnidad", "", 575, 255, 100, 21)
        Me.ComboUnidad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Coloca(Me.BtnAgregar, Me, "BtnAgregar", "Agregar", 690, 250, 80, 28)
        Coloca(Me.BtnQuitar, Me, "BtnQuitar", "Quitar", 780, 250, 80, 28)
        Coloca(Me.Label3, Me, "Label3", "DETALLE DEL PEDIDO", 20, 285, 200, 20)
        Coloca(Me.Datos_Combo, Me, "Datos_Combo", "", 20, 305, 860, 250)
        Me.Datos_Combo.AllowUserToAddRows = False
        Me.Datos_Combo.AllowUserToDeleteRows = False
        Me.Datos_Combo.ReadOnly = True
        Me.Datos_Combo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Coloca(Me.Label4, Me, "Label4", "LIBRAS", 420, 565, 60, 20)
        Coloca(Me.lblLibras, Me, "lblLibras", "0", 480, 565, 90, 20)
        Coloca(Me.Label8, Me, "Label8", "CAJAS", 580, 565, 60, 20)
        Coloca(Me.lblCajas, Me, "lblCajas", "0", 640, 565, 80, 20)
        Coloca(Me.Label10, Me, "Label10", "PIEZAS", 730, 565, 60, 20)
        Coloca(Me.lblPiezas, Me, "lblPiezas", "0", 790, 565, 90, 20)
        Coloca(Me.Label9, Me, "Label9", "", 20, 565, 10, 20)
        '
        'ShapeContainer1
        '
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Location = New System.Drawing.Point(6, 68)
        Me.RectangleShape1.Size = New System.Drawing.Size(888, 158)
        Me.RectangleShape1.CornerRadius = 10
        Me.RectangleShape3.Name = "RectangleShape3"
        Me.RectangleShape3.Location = New System.Drawing.Point(6, 230)
        Me.RectangleShape3.Size = New System.Drawing.Size(888, 360)
        Me.RectangleShape3.CornerRadius = 10
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape3, Me.RectangleShape1})
        '
        'FrmPedidos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Name = "FrmPedidos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pedidos"
        CType(Me.Datos_Combo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Sub Coloca(c As System.Windows.Forms.Control, padre As System.Windows.Forms.Control, nombre As String, texto As String, x As Integer, y As Integer, ancho As Integer, alto As Integer)
        c.Name = nombre
        c.Text = texto
        c.Location = New System.Drawing.Point(x, y)
        c.Size = New System.Drawing.Size(ancho, alto)
        padre.Controls.Add(c)
    End Sub
End Class
