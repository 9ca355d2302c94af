<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTraspasosPT
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.BtnNuevo = New System.Windows.Forms.Button()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnEditar = New System.Windows.Forms.Button()
        Me.BtnEliminar = New System.Windows.Forms.Button()
        Me.BtnImprimir = New System.Windows.Forms.Button()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TxtFolio = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.FechaSalida = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CmbTipoTraspaso = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtObservaciones = New System.Windows.Forms.TextBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtProducto = New System.Windows.Forms.TextBox()
        Me.BtnBuscarProducto = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.LblPresentacion = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtlote = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtPzasExistencia = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TxtLbsExistencia = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TxtPzasDes = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TxtLbsDes = New System.Windows.Forms.TextBox()
        Me.BtnAgregar = New System.Windows.Forms.Button()
        Me.BtnQuitar = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Datos_CapturaSalida = New System.Windows.Forms.DataGridView()
        CType(Me.Datos_CapturaSalida, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1000, 40)
        Me.Panel1.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(10, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(500, 23)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "TRASPASOS PT"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.BtnNuevo)
        Me.Panel4.Controls.Add(Me.BtnGuardar)
        Me.Panel4.Controls.Add(Me.BtnEditar)
        Me.Panel4.Controls.Add(Me.BtnEliminar)
        Me.Panel4.Controls.Add(Me.BtnImprimir)
        Me.Panel4.Controls.Add(Me.BtnSalir)
        Me.Panel4.Location = New System.Drawing.Point(0, 40)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1000, 36)
        Me.Panel4.TabIndex = 1
        '
        'BtnNuevo
        '
        Me.BtnNuevo.Location = New System.Drawing.Point(5, 5)
        Me.BtnNuevo.Name = "BtnNuevo"
        Me.BtnNuevo.Size = New System.Drawing.Size(90, 23)
        Me.BtnNuevo.TabIndex = 0
        Me.BtnNuevo.Text = "Nuevo"
        '
        'BtnGuardar
        '
        Me.BtnGuardar.Location = New System.Drawing.Point(100, 5)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Size = New System.Drawing.Size(90, 23)
        Me.BtnGuardar.TabIndex = 1
        Me.BtnGuardar.Text = "Guardar"
        '
        'BtnEditar
        '
        Me.BtnEditar.Location = New System.Drawing.Point(195, 5)
        Me.BtnEditar.Name = "BtnEditar"
        Me.BtnEditar.Size = New System.Drawing.Size(90, 23)
        Me.BtnEditar.TabIndex = 2
        Me.BtnEditar.Text = "Editar"
        '
        'BtnEliminar
        '
        Me.BtnEliminar.Location = New System.Drawing.Point(290, 5)
        Me.BtnEliminar.Name = "BtnEliminar"
        Me.BtnEliminar.Size = New System.Drawing.Size(90, 23)
        Me.BtnEliminar.TabIndex = 3
        Me.BtnEliminar.Text = "Eliminar"
        '
        'BtnImprimir
        '
        Me.BtnImprimir.Location = New System.Drawing.Point(385, 5)
        Me.BtnImprimir.Name = "BtnImprimir"
        Me.BtnImprimir.Size = New System.Drawing.Size(90, 23)
        Me.BtnImprimir.TabIndex = 4
        Me.BtnImprimir.Text = "Imprimir"
        '
        'BtnSalir
        '
        Me.BtnSalir.Location = New System.Drawing.Point(480, 5)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(90, 23)
        Me.BtnSalir.TabIndex = 5
        Me.BtnSalir.Text = "Salir"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.TxtFolio)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.FechaSalida)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.CmbTipoTraspaso)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.TxtObservaciones)
        Me.Panel3.Location = New System.Drawing.Point(0, 80)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1000, 60)
        Me.Panel3.TabIndex = 2
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(5, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(50, 23)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Folio:"
        '
        'TxtFolio
        '
        Me.TxtFolio.Enabled = False
        Me.TxtFolio.Location = New System.Drawing.Point(60, 5)
        Me.TxtFolio.Name = "TxtFolio"
        Me.TxtFolio.Size = New System.Drawing.Size(80, 20)
        Me.TxtFolio.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(150, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 23)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Fecha:"
        '
        'FechaSalida
        '
        Me.FechaSalida.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.FechaSalida.Location = New System.Drawing.Point(205, 5)
        Me.FechaSalida.Name = "FechaSalida"
        Me.FechaSalida.Size = New System.Drawing.Size(110, 20)
        Me.FechaSalida.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(325, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 23)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Tipo:"
        '
        'CmbTipoTraspaso
        '
        Me.CmbTipoTraspaso.Enabled = False
        Me.CmbTipoTraspaso.Items.AddRange(New Object() {"REPROCESO", "PULPA", "PIEZAS SOBRANTES", "REPROCESO 2"})
        Me.CmbTipoTraspaso.Location = New System.Drawing.Point(370, 5)
        Me.CmbTipoTraspaso.Name = "CmbTipoTraspaso"
        Me.CmbTipoTraspaso.Size = New System.Drawing.Size(170, 21)
        Me.CmbTipoTraspaso.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 23)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Observaciones:"
        '
        'TxtObservaciones
        '
        Me.TxtObservaciones.Location = New System.Drawing.Point(110, 32)
        Me.TxtObservaciones.Name = "TxtObservaciones"
        Me.TxtObservaciones.Size = New System.Drawing.Size(600, 20)
        Me.TxtObservaciones.TabIndex = 7
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Controls.Add(Me.TxtProducto)
        Me.Panel5.Controls.Add(Me.BtnBuscarProducto)
        Me.Panel5.Controls.Add(Me.Label17)
        Me.Panel5.Controls.Add(Me.LblPresentacion)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.txtlote)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.TxtPzasExistencia)
        Me.Panel5.Controls.Add(Me.Label14)
        Me.Panel5.Controls.Add(Me.TxtLbsExistencia)
        Me.Panel5.Controls.Add(Me.Label20)
        Me.Panel5.Controls.Add(Me.TxtPzasDes)
        Me.Panel5.Controls.Add(Me.Label21)
        Me.Panel5.Controls.Add(Me.TxtLbsDes)
        Me.Panel5.Controls.Add(Me.BtnAgregar)
        Me.Panel5.Controls.Add(Me.BtnQuitar)
        Me.Panel5.Controls.Add(Me.Label16)
        Me.Panel5.Controls.Add(Me.Label18)
        Me.Panel5.Controls.Add(Me.Label19)
        Me.Panel5.Controls.Add(Me.Label22)
        Me.Panel5.Location = New System.Drawing.Point(0, 140)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1000, 90)
        Me.Panel5.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(5, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 23)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Producto:"
        '
        'TxtProducto
        '
        Me.TxtProducto.Location = New System.Drawing.Point(70, 5)
        Me.TxtProducto.Name = "TxtProducto"
        Me.TxtProducto.Size = New System.Drawing.Size(120, 20)
        Me.TxtProducto.TabIndex = 1
        '
        'BtnBuscarProducto
        '
        Me.BtnBuscarProducto.Location = New System.Drawing.Point(195, 4)
        Me.BtnBuscarProducto.Name = "BtnBuscarProducto"
        Me.BtnBuscarProducto.Size = New System.Drawing.Size(30, 23)
        Me.BtnBuscarProducto.TabIndex = 2
        Me.BtnBuscarProducto.Text = "..."
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(235, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(85, 23)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "Presentación:"
        '
        'LblPresentacion
        '
        Me.LblPresentacion.Location = New System.Drawing.Point(325, 8)
        Me.LblPresentacion.Name = "LblPresentacion"
        Me.LblPresentacion.Size = New System.Drawing.Size(250, 23)
        Me.LblPresentacion.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(585, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 23)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Lote:"
        '
        'txtlote
        '
        Me.txtlote.Location = New System.Drawing.Point(630, 5)
        Me.txtlote.Name = "txtlote"
        Me.txtlote.Size = New System.Drawing.Size(120, 20)
        Me.txtlote.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(5, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 23)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Pzas existencia:"
        '
        'TxtPzasExistencia
        '
        Me.TxtPzasExistencia.Enabled = False
        Me.TxtPzasExistencia.Location = New System.Drawing.Point(105, 35)
        Me.TxtPzasExistencia.Name = "TxtPzasExistencia"
        Me.TxtPzasExistencia.Size = New System.Drawing.Size(70, 20)
        Me.TxtPzasExistencia.TabIndex = 8
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(185, 38)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(90, 23)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "Lbs existencia:"
        '
        'TxtLbsExistencia
        '
        Me.TxtLbsExistencia.Enabled = False
        Me.TxtLbsExistencia.Location = New System.Drawing.Point(280, 35)
        Me.TxtLbsExistencia.Name = "TxtLbsExistencia"
        Me.TxtLbsExistencia.Size = New System.Drawing.Size(70, 20)
        Me.TxtLbsExistencia.TabIndex = 10
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(360, 38)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(80, 23)
        Me.Label20.TabIndex = 11
        Me.Label20.Text = "Pzas a enviar:"
        '
        'TxtPzasDes
        '
        Me.TxtPzasDes.Location = New System.Drawing.Point(445, 35)
        Me.TxtPzasDes.Name = "TxtPzasDes"
        Me.TxtPzasDes.Size = New System.Drawing.Size(70, 20)
        Me.TxtPzasDes.TabIndex = 12
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(525, 38)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(80, 23)
        Me.Label21.TabIndex = 13
        Me.Label21.Text = "Lbs a enviar:"
        '
        'TxtLbsDes
        '
        Me.TxtLbsDes.Location = New System.Drawing.Point(610, 35)
        Me.TxtLbsDes.Name = "TxtLbsDes"
        Me.TxtLbsDes.Size = New System.Drawing.Size(70, 20)
        Me.TxtLbsDes.TabIndex = 14
        '
        'BtnAgregar
        '
        Me.BtnAgregar.Location = New System.Drawing.Point(700, 33)
        Me.BtnAgregar.Name = "BtnAgregar"
        Me.BtnAgregar.Size = New System.Drawing.Size(90, 23)
        Me.BtnAgregar.TabIndex = 15
        Me.BtnAgregar.Text = "Agregar"
        '
        'BtnQuitar
        '
        Me.BtnQuitar.Location = New System.Drawing.Point(795, 33)
        Me.BtnQuitar.Name = "BtnQuitar"
        Me.BtnQuitar.Size = New System.Drawing.Size(90, 23)
        Me.BtnQuitar.TabIndex = 16
        Me.BtnQuitar.Text = "Quitar"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(5, 65)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(0, 23)
        Me.Label16.TabIndex = 17
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(5, 65)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(0, 23)
        Me.Label18.TabIndex = 18
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(5, 65)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(0, 23)
        Me.Label19.TabIndex = 19
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(5, 65)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(0, 23)
        Me.Label22.TabIndex = 20
        '
        'Datos_CapturaSalida
        '
        Me.Datos_CapturaSalida.AllowUserToAddRows = False
        Me.Datos_CapturaSalida.AllowUserToDeleteRows = False
        Me.Datos_CapturaSalida.Location = New System.Drawing.Point(5, 235)
        Me.Datos_CapturaSalida.Name = "Datos_CapturaSalida"
        Me.Datos_CapturaSalida.ReadOnly = True
        Me.Datos_CapturaSalida.Size = New System.Drawing.Size(985, 300)
        Me.Datos_CapturaSalida.TabIndex = 4
        '
        'FrmTraspasosPT
        '
        Me.ClientSize = New System.Drawing.Size(1000, 545)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Datos_CapturaSalida)
        Me.Name = "FrmTraspasosPT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Traspasos PT"
        CType(Me.Datos_CapturaSalida, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ' The Friend WithEvents fields of these controls are declared in FrmTraspasosPT.vb.
End Class
