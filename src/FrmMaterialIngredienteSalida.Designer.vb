<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMaterialIngredienteSalida
    Inherits System.Windows.Forms.Form

    Dim FechaInicio As String = ""
    Dim FechaFin As String = ""
    Dim Origen As String = ""
    Dim Tipo As String = ""
    Dim CadenaConsultaOrigen As String = ""
    Dim CadenaConsultaTipo As String = ""
    Dim FolioProduccion As String = ""
    Dim Presentacion As String = ""
    Dim PiezasMuestras, LibrasMuestras As Decimal
    Dim Id_PresentacionPiezas As String = ""
    Dim IdFormula As String = ""
    Dim NombreIngrediente As String = ""
    Dim CodigoInternoIngrediente As String = ""
    Dim CantidadIngrediente As String = ""
    Dim IngredienteNecesarioLB, IngredienteNecesarioKG As Decimal
    Dim NombreMaterial As String = ""
    Dim CodigoInternoMaterial As String = ""
    Dim CantidadMaterial As String = ""
    Dim MaterialNecesario As Decimal
    Dim UnidadMaterial As String = ""
    Dim CompararMaterial As String = ""
    Dim TipoProceso As String = ""
    Dim CadenaConsultaTipoProceso As String = ""
    Dim CadenaConsultaPara As String = ""
    Dim CadenaCompleta As String = ""
    Dim Reproceso As String = ""
    Dim Id_producto As Object
    Dim OrigenReproceso As String = ""
    Dim Id_DetallePresentacionProduccion_M As String = ""
    Dim Id_Lote_R As String = ""
    Dim LibrasTotal_M As Decimal = 0
    Dim Id_Formula_M As String = ""
    Dim AdicionCantidad As String = ""
    Dim SumarAjusteLibras As Decimal = 0
    Dim AjusteLbs As Decimal = 0
    Dim LibrasNecesarias As Decimal = 0
    Dim LibrasOriginal As Decimal = 0
    Dim CalcularLibras As Decimal = 0
    Dim Id_detallepresentacionpiezas_M As String = ""
    Dim Id_PresentacionProduccion As String = ""
    Public conection2022 As String = My.Settings.conection2022
    Public conection2021 As String = My.Settings.conection2021
    Dim Pzas_Envazadas_M As Integer = 0
    Dim Id_Lotificacion As String = ""
    Dim Id_Lote As String = ""
    Dim Id_Presentacion As String = ""
    Dim Presentacion_M As String = ""
    Dim Salida As String = ""
    Dim OrigenDesecho As String = ""
    Dim TotalPiezasEnvasadas As Integer = 0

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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Rb2021 = New System.Windows.Forms.RadioButton()
        Me.Rb2022 = New System.Windows.Forms.RadioButton()
        Me.Rb2023 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DTPFechaInicio = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DTPFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CmbTipoSalida = New System.Windows.Forms.ComboBox()
        Me.BtnAceptar = New System.Windows.Forms.Button()
        Me.BtnAceptar2 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(-17, -5)
        Me.Panel1.Size = New System.Drawing.Size(585, 70)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(29, 13)
        Me.Label1.Text = "Reporte de Ingredientes  y " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Materiales Utilizados (Salidas)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6, Rb2021, Rb2022, Rb2023
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.Label6.Location = New System.Drawing.Point(12, 83)
        Me.Label6.Text = "Base de Datos:"
        Me.Rb2021.Size = New System.Drawing.Size(50, 20)
        Me.Rb2021.Location = New System.Drawing.Point(135, 84)
        Me.Rb2021.Name = "Rb2021"
        Me.Rb2021.Text = "2021"
        Me.Rb2022.Size = New System.Drawing.Size(50, 20)
        Me.Rb2022.Location = New System.Drawing.Point(190, 84)
        Me.Rb2022.Name = "Rb2022"
        Me.Rb2022.Text = "2022"
        Me.Rb2023.Size = New System.Drawing.Size(90, 20)
        Me.Rb2023.Location = New System.Drawing.Point(245, 84)
        Me.Rb2023.Name = "Rb2023"
        Me.Rb2023.Text = "2023 - 2024"
        '
        'Label3, DTPFechaInicio, Label2, DTPFechaFin
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.Label3.Location = New System.Drawing.Point(8, 122)
        Me.Label3.Text = "Del:"
        Me.DTPFechaInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTPFechaInicio.Location = New System.Drawing.Point(48, 122)
        Me.DTPFechaInicio.Name = "DTPFechaInicio"
        Me.DTPFechaInicio.Size = New System.Drawing.Size(120, 20)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.Label2.Location = New System.Drawing.Point(174, 122)
        Me.Label2.Text = "Al:"
        Me.DTPFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTPFechaFin.Location = New System.Drawing.Point(204, 122)
        Me.DTPFechaFin.Name = "DTPFechaFin"
        Me.DTPFechaFin.Size = New System.Drawing.Size(120, 20)
        '
        'Label4, CmbTipoSalida
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.Label4.Location = New System.Drawing.Point(11, 161)
        Me.Label4.Text = "Tipo Salida:"
        Me.CmbTipoSalida.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTipoSalida.Items.AddRange(New Object() {"SALIDA DE DESECHO", "SALIDA DE REPROCESO", "SALIDA DE PULPA 100%", "TODO"})
        Me.CmbTipoSalida.Location = New System.Drawing.Point(14, 181)
        Me.CmbTipoSalida.Name = "CmbTipoSalida"
        Me.CmbTipoSalida.Size = New System.Drawing.Size(310, 21)
        '
        'BtnAceptar, BtnAceptar2
        '
        Me.BtnAceptar.Location = New System.Drawing.Point(130, 225)
        Me.BtnAceptar.Name = "BtnAceptar"
        Me.BtnAceptar.Size = New System.Drawing.Size(75, 23)
        Me.BtnAceptar.Text = "Aceptar"
        Me.BtnAceptar2.Location = New System.Drawing.Point(211, 225)
        Me.BtnAceptar2.Name = "BtnAceptar2"
        Me.BtnAceptar2.Size = New System.Drawing.Size(75, 23)
        Me.BtnAceptar2.Text = "Aceptar 2"
        '
        'FrmMaterialIngredienteSalida
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(339, 264)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label6, Me.Rb2021, Me.Rb2022, Me.Rb2023, Me.Label3, Me.DTPFechaInicio, Me.Label2, Me.DTPFechaFin, Me.Label4, Me.CmbTipoSalida, Me.BtnAceptar, Me.BtnAceptar2, Me.Panel1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FrmMaterialIngredienteSalida"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmMaterialIngredienteSalida"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Rb2021 As System.Windows.Forms.RadioButton
    Friend WithEvents Rb2022 As System.Windows.Forms.RadioButton
    Friend WithEvents Rb2023 As System.Windows.Forms.RadioButton
    Friend WithEvents DTPFechaInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTPFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents CmbTipoSalida As System.Windows.Forms.ComboBox
    Friend WithEvents BtnAceptar As System.Windows.Forms.Button
    Friend WithEvents BtnAceptar2 As System.Windows.Forms.Button
End Class
