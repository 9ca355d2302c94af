Partial Public Class FrmPedidos
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LTituloForm = New System.Windows.Forms.Label()
        Me.BtnNuevo = New System.Windows.Forms.Button()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnEditar = New System.Windows.Forms.Button()
        Me.BtnEliminar = New System.Windows.Forms.Button()
        Me.BtnImprimir = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape3 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.FechaPedido = New System.Windows.Forms.DateTimePicker()
        Me.FechaEmbarque = New System.Windows.Forms.DateTimePicker()
        Me.FechaLlegada = New System.Windows.Forms.DateTimePicker()
        Me.TxtCliente = New System.Windows.Forms.TextBox()
        Me.TxtRFC = New System.Windows.Forms.TextBox()
        Me.txtNumPedido = New System.Windows.Forms.TextBox()
        Me.TxtCodigo = New System.Windows.Forms.TextBox()
        Me.TxtProducto = New System.Windows.Forms.TextBox()
        Me.TxtCantidad = New System.Windows.Forms.TextBox()
        Me.BtnBuscaCliente = New System.Windows.Forms.Button()
        Me.BtnBuscarProducto = New System.Windows.Forms.Button()
        Me.BtnAgregar = New System.Windows.Forms.Button()
        Me.BtnQuitar = New System.Windows.Forms.Button()
        Me.ComboUnidad = New System.Windows.Forms.ComboBox()
        Me.RadioButtonProduccion = New System.Windows.Forms.RadioButton()
        Me.RadioButtonID = New System.Windows.Forms.RadioButton()
        Me.Datos_Combo = New System.Windows.Forms.DataGridView()
        Me.LblFolio = New System.Windows.Forms.Label()
        Me.lblEstatus = New System.Windows.Forms.Label()
        Me.lblLibras = New System.Windows.Forms.Label()
        Me.lblCajas = New System.Windows.Forms.Label()
        Me.lblPiezas = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.Datos_Combo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel1.Controls.Add(Me.BtnNuevo)
        Me.Panel1.Controls.Add(Me.BtnGuardar)
        Me.Panel1.Controls.Add(Me.BtnEditar)
        Me.Panel1.Controls.Add(Me.BtnEliminar)
        Me.Panel1.Controls.Add(Me.BtnImprimir)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.BtnSalir)
        Me.Panel1.Controls.Add(Me.LTituloForm)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(900, 64)
        '
        'BtnNuevo
        '
        Me.BtnNuevo.ForeColor = System.Drawing.Color.White
        Me.BtnNuevo.Location = New System.Drawing.Point(3, 3)
        Me.BtnNuevo.Name = "BtnNuevo"
        Me.BtnNuevo.Size = New System.Drawing.Size(57, 57)
        Me.BtnNuevo.Text = "&Nuevo"
        '
        'BtnGuardar
        '
        Me.BtnGuardar.ForeColor = System.Drawing.Color.White
        Me.BtnGuardar.Location = New System.Drawing.Point(63, 3)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Size = New System.Drawing.Size(57, 57)
        Me.BtnGuardar.Text = "&Guardar"
        '
        'BtnEditar
        '
        Me.BtnEditar.ForeColor = System.Drawing.Color.White
        Me.BtnEditar.Location = New System.Drawing.Point(123, 3)
        Me.BtnEditar.Name = "BtnEditar"
        Me.BtnEditar.Size = New System.Drawing.Size(57, 57)
        Me.BtnEditar.Text = "&Editar"
        '
        'BtnEliminar
        '
        Me.BtnEliminar.ForeColor = System.Drawing.Color.White
        Me.BtnEliminar.Location = New System.Drawing.Point(183, 3)
        Me.BtnEliminar.Name = "BtnEliminar"
        Me.BtnEliminar.Size = New System.Drawing.Size(57, 57)
        Me.BtnEliminar.Text = "E&liminar"
        '
        'BtnImprimir
        '
        Me.BtnImprimir.ForeColor = System.Drawing.Color.White
        Me.BtnImprimir.Location = New System.Drawing.Point(243, 3)
        Me.BtnImprimir.Name = "BtnImprimir"
        Me.BtnImprimir.Size = New System.Drawing.Size(57, 57)
        Me.BtnImprimir.Text = "&Imprimir"
        '
        'Button1
        '
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(303, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(57, 57)
        Me.Button1.Text = "&Costos"
        Me.ToolTip1.SetToolTip(Me.Button1, "Listado de costos")
        '
        'BtnSalir
        '
        Me.BtnSalir.ForeColor = System.Drawing.Color.White
        Me.BtnSalir.Location = New System.Drawing.Point(363, 3)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(57, 57)
        Me.BtnSalir.Text = "&Salir"
        '
        'LTituloForm
        '
        Me.LTituloForm.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold)
        Me.LTituloForm.ForeColor = System.Drawing.Color.White
        Me.LTituloForm.Location = New System.Drawing.Point(600, 18)
        Me.LTituloForm.Name = "LTituloForm"
        Me.LTituloForm.Size = New System.Drawing.Size(200, 25)
        Me.LTituloForm.Text = "PEDIDOS"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.LblFolio)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.lblEstatus)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.txtNumPedido)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.TxtCliente)
        Me.Panel2.Controls.Add(Me.BtnBuscaCliente)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.TxtRFC)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.FechaPedido)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.FechaEmbarque)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.FechaLlegada)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.RadioButtonProduccion)
        Me.Panel2.Controls.Add(Me.RadioButtonID)
        Me.Panel2.Location = New System.Drawing.Point(10, 72)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(880, 150)
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(10, 10)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(110, 20)
        Me.Label14.Text = "FOLIO"
        '
        'LblFolio
        '
        Me.LblFolio.Location = New System.Drawing.Point(120, 10)
        Me.LblFolio.Name = "LblFolio"
        Me.LblFolio.Size = New System.Drawing.Size(80, 20)
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(220, 10)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 20)
        Me.Label12.Text = "ESTATUS"
        '
        'lblEstatus
        '
        Me.lblEstatus.Location = New System.Drawing.Point(300, 10)
        Me.lblEstatus.Name = "lblEstatus"
        Me.lblEstatus.Size = New System.Drawing.Size(120, 20)
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(440, 10)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(90, 20)
        Me.Label17.Text = "No. PEDIDO"
        '
        'txtNumPedido
        '
        Me.txtNumPedido.Location = New System.Drawing.Point(530, 8)
        Me.txtNumPedido.Name = "txtNumPedido"
        Me.txtNumPedido.Size = New System.Drawing.Size(150, 20)
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 20)
        Me.Label5.Text = "CLIENTE"
        '
        'TxtCliente
        '
        Me.TxtCliente.Location = New System.Drawing.Point(120, 38)
        Me.TxtCliente.Name = "TxtCliente"
        Me.TxtCliente.Size = New System.Drawing.Size(300, 20)
        '
        'BtnBuscaCliente
        '
        Me.BtnBuscaCliente.Location = New System.Drawing.Point(425, 36)
        Me.BtnBuscaCliente.Name = "BtnBuscaCliente"
        Me.BtnBuscaCliente.Size = New System.Drawing.Size(30, 24)
        Me.BtnBuscaCliente.Text = "..."
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(470, 40)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 20)
        Me.Label13.Text = "RFC"
        '
        'TxtRFC
        '
        Me.TxtRFC.Location = New System.Drawing.Point(530, 38)
        Me.TxtRFC.Name = "TxtRFC"
        Me.TxtRFC.Size = New System.Drawing.Size(150, 20)
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 70)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(110, 20)
        Me.Label7.Text = "F. PEDIDO"
        '
        'FechaPedido
        '
        Me.FechaPedido.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.FechaPedido.Location = New System.Drawing.Point(120, 68)
        Me.FechaPedido.Name = "FechaPedido"
        Me.FechaPedido.Size = New System.Drawing.Size(110, 20)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(240, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 20)
        Me.Label1.Text = "F. EMBARQUE"
        '
        'FechaEmbarque
        '
        Me.FechaEmbarque.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.FechaEmbarque.Location = New System.Drawing.Point(340, 68)
        Me.FechaEmbarque.Name = "FechaEmbarque"
        Me.FechaEmbarque.Size = New System.Drawing.Size(110, 20)
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(460, 70)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(90, 20)
        Me.Label18.Text = "F. LLEGADA"
        '
        'FechaLlegada
        '
        Me.FechaLlegada.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.FechaLlegada.Location = New System.Drawing.Point(550, 68)
        Me.FechaLlegada.Name = "FechaLlegada"
        Me.FechaLlegada.Size = New System.Drawing.Size(110, 20)
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(10, 100)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(110, 20)
        Me.Label11.Text = "PROCESO"
        '
        'RadioButtonProduccion
        '
        Me.RadioButtonProduccion.Location = New System.Drawing.Point(120, 98)
        Me.RadioButtonProduccion.Name = "RadioButtonProduccion"
        Me.RadioButtonProduccion.Size = New System.Drawing.Size(120, 22)
        Me.RadioButtonProduccion.Text = "PRODUCCION"
        '
        'RadioButtonID
        '
        Me.RadioButtonID.Location = New System.Drawing.Point(250, 98)
        Me.RadioButtonID.Name = "RadioButtonID"
        Me.RadioButtonID.Size = New System.Drawing.Size(80, 22)
        Me.RadioButtonID.Text = "I+D"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(20, 235)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(100, 20)
        Me.Label15.Text = "CODIGO"
        '
        'TxtCodigo
        '
        Me.TxtCodigo.Location = New System.Drawing.Point(20, 255)
        Me.TxtCodigo.Name = "TxtCodigo"
        Me.TxtCodigo.Size = New System.Drawing.Size(100, 20)
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(130, 235)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(300, 20)
        Me.Label16.Text = "PRESENTACION"
        '
        'TxtProducto
        '
        Me.TxtProducto.Location = New System.Drawing.Point(130, 255)
        Me.TxtProducto.Name = "TxtProducto"
        Me.TxtProducto.Size = New System.Drawing.Size(300, 20)
        '
        'BtnBuscarProducto
        '
        Me.BtnBuscarProducto.Location = New System.Drawing.Point(435, 253)
        Me.BtnBuscarProducto.Name = "BtnBuscarProducto"
        Me.BtnBuscarProducto.Size = New System.Drawing.Size(30, 24)
        Me.BtnBuscarProducto.Text = "..."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(475, 235)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 20)
        Me.Label2.Text = "CANTIDAD"
        '
        'TxtCantidad
        '
        Me.TxtCantidad.Location = New System.Drawing.Point(475, 255)
        Me.TxtCantidad.Name = "TxtCantidad"
        Me.TxtCantidad.Size = New System.Drawing.Size(90, 20)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(575, 235)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 20)
        Me.Label6.Text = "UNIDAD"
        '
        'ComboUnidad
        '
        Me.ComboUnidad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboUnidad.Location = New System.Drawing.Point(575, 255)
        Me.ComboUnidad.Name = "ComboUnidad"
        Me.ComboUnidad.Size = New System.Drawing.Size(100, 21)
        '
        'BtnAgregar
        '
        Me.BtnAgregar.Location = New System.Drawing.Point(690, 250)
        Me.BtnAgregar.Name = "BtnAgregar"
        Me.BtnAgregar.Size = New System.Drawing.Size(80, 28)
        Me.BtnAgregar.Text = "Agregar"
        '
        'BtnQuitar
        '
        Me.BtnQuitar.Location = New System.Drawing.Point(780, 250)
        Me.BtnQuitar.Name = "BtnQuitar"
        Me.BtnQuitar.Size = New System.Drawing.Size(80, 28)
        Me.BtnQuitar.Text = "Quitar"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(20, 285)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(200, 20)
        Me.Label3.Text = "DETALLE DEL PEDIDO"
        '
        'Datos_Combo
        '
        Me.Datos_Combo.AllowUserToAddRows = False
        Me.Datos_Combo.AllowUserToDeleteRows = False
        Me.Datos_Combo.Location = New System.Drawing.Point(20, 305)
        Me.Datos_Combo.Name = "Datos_Combo"
        Me.Datos_Combo.ReadOnly = True
        Me.Datos_Combo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_Combo.Size = New System.Drawing.Size(860, 250)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(420, 565)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 20)
        Me.Label4.Text = "LIBRAS"
        '
        'lblLibras
        '
        Me.lblLibras.Location = New System.Drawing.Point(480, 565)
        Me.lblLibras.Name = "lblLibras"
        Me.lblLibras.Size = New System.Drawing.Size(90, 20)
        Me.lblLibras.Text = "0"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(580, 565)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 20)
        Me.Label8.Text = "CAJAS"
        '
        'lblCajas
        '
        Me.lblCajas.Location = New System.Drawing.Point(640, 565)
        Me.lblCajas.Name = "lblCajas"
        Me.lblCajas.Size = New System.Drawing.Size(80, 20)
        Me.lblCajas.Text = "0"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(730, 565)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 20)
        Me.Label10.Text = "PIEZAS"
        '
        'lblPiezas
        '
        Me.lblPiezas.Location = New System.Drawing.Point(790, 565)
        Me.lblPiezas.Name = "lblPiezas"
        Me.lblPiezas.Size = New System.Drawing.Size(90, 20)
        Me.lblPiezas.Text = "0"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(20, 565)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(10, 20)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.CornerRadius = 10
        Me.RectangleShape1.Location = New System.Drawing.Point(6, 68)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(888, 158)
        '
        'RectangleShape3
        '
        Me.RectangleShape3.CornerRadius = 10
        Me.RectangleShape3.Location = New System.Drawing.Point(6, 230)
        Me.RectangleShape3.Name = "RectangleShape3"
        Me.RectangleShape3.Size = New System.Drawing.Size(888, 360)
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape3, Me.RectangleShape1})
        '
        'FrmPedidos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TxtCodigo)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.TxtProducto)
        Me.Controls.Add(Me.BtnBuscarProducto)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtCantidad)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ComboUnidad)
        Me.Controls.Add(Me.BtnAgregar)
        Me.Controls.Add(Me.BtnQuitar)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Datos_Combo)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblLibras)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblCajas)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblPiezas)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Name = "FrmPedidos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pedidos"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Datos_Combo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
