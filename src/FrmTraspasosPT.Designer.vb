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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel() : Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel() : Me.BtnNuevo = New System.Windows.Forms.Button() : Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnEditar = New System.Windows.Forms.Button() : Me.BtnEliminar = New System.Windows.Forms.Button() : Me.BtnImprimir = New System.Windows.Forms.Button() : Me.BtnSalir = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel() : Me.Label15 = New System.Windows.Forms.Label() : Me.TxtFolio = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label() : Me.FechaSalida = New System.Windows.Forms.DateTimePicker() : Me.Label2 = New System.Windows.Forms.Label()
        Me.CmbTipoTraspaso = New System.Windows.Forms.ComboBox() : Me.Label1 = New System.Windows.Forms.Label() : Me.TxtObservaciones = New System.Windows.Forms.TextBox()
        Me.Panel5 = New System.Windows.Forms.Panel() : Me.Label4 = New System.Windows.Forms.Label() : Me.TxtProducto = New System.Windows.Forms.TextBox()
        Me.BtnBuscarProducto = New System.Windows.Forms.Button() : Me.Label17 = New System.Windows.Forms.Label() : Me.LblPresentacion = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label() : Me.txtlote = New System.Windows.Forms.TextBox() : Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtPzasExistencia = New System.Windows.Forms.TextBox() : Me.Label14 = New System.Windows.Forms.Label() : Me.TxtLbsExistencia = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label() : Me.TxtPzasDes = New System.Windows.Forms.TextBox() : Me.Label21 = New System.Windows.Forms.Label()
        Me.TxtLbsDes = New System.Windows.Forms.TextBox() : Me.BtnAgregar = New System.Windows.Forms.Button() : Me.BtnQuitar = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label() : Me.Label18 = New System.Windows.Forms.Label() : Me.Label19 = New System.Windows.Forms.Label() : Me.Label22 = New System.Windows.Forms.Label()
        Me.Datos_CapturaSalida = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Poner(Me, Me.Panel1, 0, 0, 1000, "") : Me.Panel1.Height = 40 : Me.Panel1.BackColor = System.Drawing.Color.FromArgb(24, 78, 56)
        Poner(Me.Panel1, Me.Label13, 10, 10, 500, "TRASPASOS PT") : Me.Label13.ForeColor = System.Drawing.Color.White
        Poner(Me, Me.Panel4, 0, 40, 1000, "") : Me.Panel4.Height = 36
        Poner(Me.Panel4, Me.BtnNuevo, 5, 5, 90, "Nuevo") : Poner(Me.Panel4, Me.BtnGuardar, 100, 5, 90, "Guardar") : Poner(Me.Panel4, Me.BtnEditar, 195, 5, 90, "Editar")
        Poner(Me.Panel4, Me.BtnEliminar, 290, 5, 90, "Eliminar") : Poner(Me.Panel4, Me.BtnImprimir, 385, 5, 90, "Imprimir") : Poner(Me.Panel4, Me.BtnSalir, 480, 5, 90, "Salir")
        Poner(Me, Me.Panel3, 0, 80, 1000, "") : Me.Panel3.Height = 60
        Poner(Me.Panel3, Me.Label15, 5, 8, 50, "Folio:") : Poner(Me.Panel3, Me.TxtFolio, 60, 5, 80, "") : Me.TxtFolio.Enabled = False
        Poner(Me.Panel3, Me.Label7, 150, 8, 50, "Fecha:") : Poner(Me.Panel3, Me.FechaSalida, 205, 5, 110, "") : Me.FechaSalida.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Poner(Me.Panel3, Me.Label2, 325, 8, 40, "Tipo:") : Poner(Me.Panel3, Me.CmbTipoTraspaso, 370, 5, 170, "") : Me.CmbTipoTraspaso.Enabled = False
        Me.CmbTipoTraspaso.Items.AddRange(New Object() {"REPROCESO", "PULPA", "PIEZAS SOBRANTES", "REPROCESO 2"})
        Poner(Me.Panel3, Me.Label1, 5, 35, 100, "Observaciones:") : Poner(Me.Panel3, Me.TxtObservaciones, 110, 32, 600, "")
        Poner(Me, Me.Panel5, 0, 140, 1000, "") : Me.Panel5.Height = 90
        Poner(Me.Panel5, Me.Label4, 5, 8, 60, "Producto:") : Poner(Me.Panel5, Me.TxtProducto, 70, 5, 120, "") : Poner(Me.Panel5, Me.BtnBuscarProducto, 195, 4, 30, "...")
        Poner(Me.Panel5, Me.Label17, 235, 8, 85, "Presentación:") : Poner(Me.Panel5, Me.LblPresentacion, 325, 8, 250, "")
        Poner(Me.Panel5, Me.Label3, 585, 8, 40, "Lote:") : Poner(Me.Panel5, Me.txtlote, 630, 5, 120, "")
        Poner(Me.Panel5, Me.Label5, 5, 38, 95, "Pzas existencia:") : Poner(Me.Panel5, Me.TxtPzasExistencia, 105, 35, 70, "") : Me.TxtPzasExistencia.Enabled = False
        Poner(Me.Panel5, Me.Label14, 185, 38, 90, "Lbs existencia:") : Poner(Me.Panel5, Me.TxtLbsExistencia, 280, 35, 70, "") : Me.TxtLbsExistencia.Enabled = False
        Poner(Me.Panel5, Me.Label20, 360, 38, 80, "Pzas a enviar:") : Poner(Me.Panel5, Me.TxtPzasDes, 445, 35, 70, "")
        Poner(Me.Panel5, Me.Label21, 525, 38, 80, "Lbs a enviar:") : Poner(Me.Panel5, Me.TxtLbsDes, 610, 35, 70, "")
        Poner(Me.Panel5, Me.BtnAgregar, 700, 33, 90, "Agregar") : Poner(Me.Panel5, Me.BtnQuitar, 795, 33, 90, "Quitar")
        Poner(Me.Panel5, Me.Label16, 5, 65, 0, "") : Poner(Me.Panel5, Me.Label18, 5, 65, 0, "") : Poner(Me.Panel5, Me.Label19, 5, 65, 0, "") : Poner(Me.Panel5, Me.Label22, 5, 65, 0, "")
        Poner(Me, Me.Datos_CapturaSalida, 5, 235, 985, "") : Me.Datos_CapturaSalida.Height = 300
        Me.Datos_CapturaSalida.AllowUserToAddRows = False
        Me.Datos_CapturaSalida.AllowUserToDeleteRows = False
        Me.Datos_CapturaSalida.ReadOnly = True
        Me.ClientSize = New System.Drawing.Size(1000, 545)
        Me.Name = "FrmTraspasosPT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Traspasos PT"
        Me.ResumeLayout(False)
    End Sub

    ' Puts a control into its container at a position and width, with its text.
    Private Sub Poner(ByVal padre As System.Windows.Forms.Control, ByVal c As System.Windows.Forms.Control, ByVal x As Integer, ByVal y As Integer, ByVal ancho As Integer, ByVal texto As String)
        c.Location = New System.Drawing.Point(x, y)
        c.Width = ancho
        If texto <> "" Then c.Text = texto
        padre.Controls.Add(c)
    End Sub
End Class
