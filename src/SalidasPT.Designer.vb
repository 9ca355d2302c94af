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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel() : Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel() : Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.BtnNuevo = New System.Windows.Forms.Button() : Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnEditar = New System.Windows.Forms.Button() : Me.BtnEliminar = New System.Windows.Forms.Button()
        Me.BtnImprimir = New System.Windows.Forms.Button() : Me.BtnSalir = New System.Windows.Forms.Button()
        Me.BtnBuscarProducto = New System.Windows.Forms.Button()
        Me.BtnAgregar = New System.Windows.Forms.Button() : Me.BtnQuitar = New System.Windows.Forms.Button()
        Me.TxtFolio = New System.Windows.Forms.TextBox() : Me.TxtConcepto = New System.Windows.Forms.TextBox()
        Me.TxtProducto = New System.Windows.Forms.TextBox() : Me.txtlote = New System.Windows.Forms.TextBox()
        Me.TxtPzasExistencia = New System.Windows.Forms.TextBox() : Me.TxtLbsExistencia = New System.Windows.Forms.TextBox()
        Me.TxtPzasDes = New System.Windows.Forms.TextBox() : Me.TxtLbsDes = New System.Windows.Forms.TextBox()
        Me.FechaSalida = New System.Windows.Forms.DateTimePicker()
        Me.CmbDestino = New System.Windows.Forms.ComboBox()
        Me.LblPresentacion = New System.Windows.Forms.Label()
        Me.Datos_CapturaSalida = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label() : Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label() : Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label() : Me.Label7 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label() : Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label() : Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label() : Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label() : Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label() : Me.Label49 = New System.Windows.Forms.Label()
        CType(Me.Datos_CapturaSalida, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Coloca(Me.BtnSalir, Me.Panel1, "BtnSalir", "&Salir", 303, 3, 57, 57)
        Coloca(Me.Label13, Me.Panel1, "Label13", "SALIDAS PT", 500, 18, 380, 25)
        Me.Label13.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold)
        For Each b As System.Windows.Forms.Control In Me.Panel1.Controls
            b.ForeColor = System.Drawing.Color.White
        Next
        '
        'Panel2: encabezado
        '
        Coloca(Me.Panel2, Me, "Panel2", "", 10, 72, 880, 70)
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Coloca(Me.Label7, Me.Panel2, "Label7", "FOLIO", 10, 8, 90, 18)
        Coloca(Me.TxtFolio, Me.Panel2, "TxtFolio", "", 10, 30, 90, 20)
        Coloca(Me.Label15, Me.Panel2, "Label15", "FECHA", 115, 8, 110, 18)
        Coloca(Me.FechaSalida, Me.Panel2, "FechaSalida", "", 115, 30, 110, 20)
        Me.FechaSalida.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Coloca(Me.Label1, Me.Panel2, "Label1", "CONCEPTO", 240, 8, 250, 18)
        Coloca(Me.TxtConcepto, Me.Panel2, "TxtConcepto", "", 240, 30, 250, 20)
        Me.TxtConcepto.ReadOnly = True
        Coloca(Me.Label2, Me.Panel2, "Label2", "DESTINO", 505, 8, 200, 18)
        Coloca(Me.CmbDestino, Me.Panel2, "CmbDestino", "", 505, 30, 200, 21)
        Me.CmbDestino.Items.AddRange(New Object() {"I+D", "LABORATORIO", "OTROS"})
        '
        'Panel3: cuerpo
        '
        Coloca(Me.Panel3, Me, "Panel3", "", 10, 150, 880, 110)
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Coloca(Me.Label4, Me.Panel3, "Label4", "FORMULA", 10, 8, 150, 18)
        Coloca(Me.TxtProducto, Me.Panel3, "TxtProducto", "", 10, 30, 150, 20)
        Me.TxtProducto.ReadOnly = True
        Coloca(Me.BtnBuscarProducto, Me.Panel3, "BtnBuscarProducto", "...", 165, 28, 30, 24)
        Coloca(Me.Label17, Me.Panel3, "Label17", "PRESENTACION", 205, 8, 300, 18)
        Coloca(Me.LblPresentacion, Me.Panel3, "LblPresentacion", "", 205, 30, 300, 20)
        Coloca(Me.Label18, Me.Panel3, "Label18", "LOTE", 515, 8, 120, 18)
        Coloca(Me.txtlote, Me.Panel3, "txtlote", "", 515, 30, 120, 20)
        Me.txtlote.ReadOnly = True
        Coloca(Me.Label16, Me.Panel3, "Label16", "EXISTENCIA", 10, 58, 90, 18)
        Coloca(Me.Label5, Me.Panel3, "Label5", "PIEZAS", 100, 58, 60, 18)
        Coloca(Me.TxtPzasExistencia, Me.Panel3, "TxtPzasExistencia", "", 160, 56, 80, 20)
        Coloca(Me.Label14, Me.Panel3, "Label14", "LIBRAS", 250, 58, 60, 18)
        Coloca(Me.TxtLbsExistencia, Me.Panel3, "TxtLbsExistencia", "", 310, 56, 80, 20)
        Me.TxtPzasExistencia.ReadOnly = True
        Me.TxtLbsExistencia.ReadOnly = True
        Coloca(Me.Label19, Me.Panel3, "Label19", "SALIDA", 10, 84, 90, 18)
        Coloca(Me.Label20, Me.Panel3, "Label20", "PIEZAS", 100, 84, 60, 18)
        Coloca(Me.TxtPzasDes, Me.Panel3, "TxtPzasDes", "", 160, 82, 80, 20)
        Coloca(Me.Label21, Me.Panel3, "Label21", "LIBRAS", 250, 84, 60, 18)
        Coloca(Me.TxtLbsDes, Me.Panel3, "TxtLbsDes", "", 310, 82, 80, 20)
        Coloca(Me.Label3, Me.Panel3, "Label3", "", 400, 84, 10, 18)
        Coloca(Me.Label22, Me.Panel3, "Label22", "", 410, 84, 10, 18)
        Coloca(Me.BtnAgregar, Me.Panel3, "BtnAgregar", "Agregar", 690, 70, 80, 28)
        Coloca(Me.BtnQuitar, Me.Panel3, "BtnQuitar", "Quitar", 780, 70, 80, 28)
        '
        'Panel4 / Panel5: detalle
        '
        Coloca(Me.Panel5, Me, "Panel5", "", 10, 268, 880, 24)
        Coloca(Me.Label49, Me.Panel5, "Label49", "DETALLE DE LA SALIDA", 5, 3, 300, 18)
        Coloca(Me.Panel4, Me, "Panel4", "", 10, 292, 880, 300)
        Coloca(Me.Datos_CapturaSalida, Me.Panel4, "Datos_CapturaSalida", "", 0, 0, 880, 300)
        Me.Datos_CapturaSalida.AllowUserToAddRows = False
        Me.Datos_CapturaSalida.AllowUserToDeleteRows = False
        Me.Datos_CapturaSalida.ReadOnly = True
        Me.Datos_CapturaSalida.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'SalidasPT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Name = "SalidasPT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Salidas PT"
        CType(Me.Datos_CapturaSalida, System.ComponentModel.ISupportInitialize).EndInit()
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
