<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SalidasPT
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.BtnNuevo = New System.Windows.Forms.Button()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnEditar = New System.Windows.Forms.Button()
        Me.BtnEliminar = New System.Windows.Forms.Button()
        Me.BtnImprimir = New System.Windows.Forms.Button()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.BtnBuscarProducto = New System.Windows.Forms.Button()
        Me.BtnAgregar = New System.Windows.Forms.Button()
        Me.BtnQuitar = New System.Windows.Forms.Button()
        Me.TxtFolio = New System.Windows.Forms.TextBox()
        Me.TxtConcepto = New System.Windows.Forms.TextBox()
        Me.TxtProducto = New System.Windows.Forms.TextBox()
        Me.txtlote = New System.Windows.Forms.TextBox()
        Me.TxtPzasExistencia = New System.Windows.Forms.TextBox()
        Me.TxtLbsExistencia = New System.Windows.Forms.TextBox()
        Me.TxtPzasDes = New System.Windows.Forms.TextBox()
        Me.TxtLbsDes = New System.Windows.Forms.TextBox()
        Me.FechaSalida = New System.Windows.Forms.DateTimePicker()
        Me.CmbDestino = New System.Windows.Forms.ComboBox()
        Me.LblPresentacion = New System.Windows.Forms.Label()
        Me.Datos_CapturaSalida = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.Datos_CapturaSalida, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Panel1.Controls.Add(Me.BtnSalir)
        Me.Panel1.Controls.Add(Me.Label13)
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
        'BtnSalir
        '
        Me.BtnSalir.ForeColor = System.Drawing.Color.White
        Me.BtnSalir.Location = New System.Drawing.Point(303, 3)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(57, 57)
        Me.BtnSalir.Text = "&Salir"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(500, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(380, 25)
        Me.Label13.Text = "SALIDAS PT"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.TxtFolio)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.FechaSalida)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.TxtConcepto)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.CmbDestino)
        Me.Panel2.Location = New System.Drawing.Point(10, 72)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(880, 70)
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 18)
        Me.Label7.Text = "FOLIO"
        '
        'TxtFolio
        '
        Me.TxtFolio.Location = New System.Drawing.Point(10, 30)
        Me.TxtFolio.Name = "TxtFolio"
        Me.TxtFolio.Size = New System.Drawing.Size(90, 20)
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(115, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(110, 18)
        Me.Label15.Text = "FECHA"
        '
        'FechaSalida
        '
        Me.FechaSalida.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.FechaSalida.Location = New System.Drawing.Point(115, 30)
        Me.FechaSalida.Name = "FechaSalida"
        Me.FechaSalida.Size = New System.Drawing.Size(110, 20)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(240, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(250, 18)
        Me.Label1.Text = "CONCEPTO"
        '
        'TxtConcepto
        '
        Me.TxtConcepto.Location = New System.Drawing.Point(240, 30)
        Me.TxtConcepto.Name = "TxtConcepto"
        Me.TxtConcepto.ReadOnly = True
        Me.TxtConcepto.Size = New System.Drawing.Size(250, 20)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(505, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 18)
        Me.Label2.Text = "DESTINO"
        '
        'CmbDestino
        '
        Me.CmbDestino.Items.AddRange(New Object() {"I+D", "LABORATORIO", "OTROS"})
        Me.CmbDestino.Location = New System.Drawing.Point(505, 30)
        Me.CmbDestino.Name = "CmbDestino"
        Me.CmbDestino.Size = New System.Drawing.Size(200, 21)
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.TxtProducto)
        Me.Panel3.Controls.Add(Me.BtnBuscarProducto)
        Me.Panel3.Controls.Add(Me.Label17)
        Me.Panel3.Controls.Add(Me.LblPresentacion)
        Me.Panel3.Controls.Add(Me.Label18)
        Me.Panel3.Controls.Add(Me.txtlote)
        Me.Panel3.Controls.Add(Me.Label16)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.TxtPzasExistencia)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.TxtLbsExistencia)
        Me.Panel3.Controls.Add(Me.Label19)
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Controls.Add(Me.TxtPzasDes)
        Me.Panel3.Controls.Add(Me.Label21)
        Me.Panel3.Controls.Add(Me.TxtLbsDes)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.Label22)
        Me.Panel3.Controls.Add(Me.BtnAgregar)
        Me.Panel3.Controls.Add(Me.BtnQuitar)
        Me.Panel3.Location = New System.Drawing.Point(10, 150)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(880, 110)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 18)
        Me.Label4.Text = "FORMULA"
        '
        'TxtProducto
        '
        Me.TxtProducto.Location = New System.Drawing.Point(10, 30)
        Me.TxtProducto.Name = "TxtProducto"
        Me.TxtProducto.ReadOnly = True
        Me.TxtProducto.Size = New System.Drawing.Size(150, 20)
        '
        'BtnBuscarProducto
        '
        Me.BtnBuscarProducto.Location = New System.Drawing.Point(165, 28)
        Me.BtnBuscarProducto.Name = "BtnBuscarProducto"
        Me.BtnBuscarProducto.Size = New System.Drawing.Size(30, 24)
        Me.BtnBuscarProducto.Text = "..."
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(205, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(300, 18)
        Me.Label17.Text = "PRESENTACION"
        '
        'LblPresentacion
        '
        Me.LblPresentacion.Location = New System.Drawing.Point(205, 30)
        Me.LblPresentacion.Name = "LblPresentacion"
        Me.LblPresentacion.Size = New System.Drawing.Size(300, 20)
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(515, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(120, 18)
        Me.Label18.Text = "LOTE"
        '
        'txtlote
        '
        Me.txtlote.Location = New System.Drawing.Point(515, 30)
        Me.txtlote.Name = "txtlote"
        Me.txtlote.ReadOnly = True
        Me.txtlote.Size = New System.Drawing.Size(120, 20)
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(10, 58)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(90, 18)
        Me.Label16.Text = "EXISTENCIA"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(100, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 18)
        Me.Label5.Text = "PIEZAS"
        '
        'TxtPzasExistencia
        '
        Me.TxtPzasExistencia.Location = New System.Drawing.Point(160, 56)
        Me.TxtPzasExistencia.Name = "TxtPzasExistencia"
        Me.TxtPzasExistencia.ReadOnly = True
        Me.TxtPzasExistencia.Size = New System.Drawing.Size(80, 20)
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(250, 58)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 18)
        Me.Label14.Text = "LIBRAS"
        '
        'TxtLbsExistencia
        '
        Me.TxtLbsExistencia.Location = New System.Drawing.Point(310, 56)
        Me.TxtLbsExistencia.Name = "TxtLbsExistencia"
        Me.TxtLbsExistencia.ReadOnly = True
        Me.TxtLbsExistencia.Size = New System.Drawing.Size(80, 20)
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(10, 84)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(90, 18)
        Me.Label19.Text = "SALIDA"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(100, 84)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(60, 18)
        Me.Label20.Text = "PIEZAS"
        '
        'TxtPzasDes
        '
        Me.TxtPzasDes.Location = New System.Drawing.Point(160, 82)
        Me.TxtPzasDes.Name = "TxtPzasDes"
        Me.TxtPzasDes.Size = New System.Drawing.Size(80, 20)
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(250, 84)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(60, 18)
        Me.Label21.Text = "LIBRAS"
        '
        'TxtLbsDes
        '
        Me.TxtLbsDes.Location = New System.Drawing.Point(310, 82)
        Me.TxtLbsDes.Name = "TxtLbsDes"
        Me.TxtLbsDes.Size = New System.Drawing.Size(80, 20)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(400, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(10, 18)
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(410, 84)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(10, 18)
        '
        'BtnAgregar
        '
        Me.BtnAgregar.Location = New System.Drawing.Point(690, 70)
        Me.BtnAgregar.Name = "BtnAgregar"
        Me.BtnAgregar.Size = New System.Drawing.Size(80, 28)
        Me.BtnAgregar.Text = "Agregar"
        '
        'BtnQuitar
        '
        Me.BtnQuitar.Location = New System.Drawing.Point(780, 70)
        Me.BtnQuitar.Name = "BtnQuitar"
        Me.BtnQuitar.Size = New System.Drawing.Size(80, 28)
        Me.BtnQuitar.Text = "Quitar"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Label49)
        Me.Panel5.Location = New System.Drawing.Point(10, 268)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(880, 24)
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(5, 3)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(300, 18)
        Me.Label49.Text = "DETALLE DE LA SALIDA"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Datos_CapturaSalida)
        Me.Panel4.Location = New System.Drawing.Point(10, 292)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(880, 300)
        '
        'Datos_CapturaSalida
        '
        Me.Datos_CapturaSalida.AllowUserToAddRows = False
        Me.Datos_CapturaSalida.AllowUserToDeleteRows = False
        Me.Datos_CapturaSalida.Location = New System.Drawing.Point(0, 0)
        Me.Datos_CapturaSalida.Name = "Datos_CapturaSalida"
        Me.Datos_CapturaSalida.ReadOnly = True
        Me.Datos_CapturaSalida.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_CapturaSalida.Size = New System.Drawing.Size(880, 300)
        '
        'SalidasPT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Name = "SalidasPT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Salidas PT"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        CType(Me.Datos_CapturaSalida, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
