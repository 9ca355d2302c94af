Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmMaterialIngredienteReproceso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These fields start as empty strings or zero, and neither Load nor Limpiar resets them, so
    ''' whatever is stored in them stays for the life of this form instance.
    ''' </summary>
    Dim FechaInicio As String = ""
    Dim FechaFin As String = ""
    Dim Origen As String = ""
    Dim Tipo As String = ""
    Dim CadenaConsultaOrigen As String = ""
    Dim CadenaConsultaTipo As String = ""
    Dim FolioProduccion As String = ""
    Dim Presentacion As String = ""
    ''' <summary>
    ''' Decimal fields declared without an initializer, like these two and those on the next lines,
    ''' start at 0.
    ''' </summary>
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
    Dim Id_producto As String = ""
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
    ''' <summary>
    ''' Each of these settings is read once, when the form instance is created, so a settings change
    ''' made while the form is open is not seen here.
    ''' </summary>
    Public conection2022 As String = My.Settings.conection2022
    Public conection2021 As String = My.Settings.conection2021
    Dim Pzas_Envazadas_M As Integer = 0
    Dim Id_Lotificacion As String = ""
    Dim Id_Lote As String = ""
    Dim Id_Presentacion As String = ""
    Dim Presentacion_M As String = ""

    ''' <summary>
    ''' Field initializers, including the two settings reads, run before this body, so they are
    ''' already set when InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' The check skips cleanup when called with disposing False, and also when the designer
            ' created no component that needs disposal, leaving components Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing disposing through lets the base form decide whether to release managed
            ' resources, including its child controls, as well as its window handle.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMaterialIngredienteReproceso))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BtnCancelar = New System.Windows.Forms.Button()
        Me.BtnAceptar = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DTPFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.DTPFechaInicio = New System.Windows.Forms.DateTimePicker()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CmbTipoProceso = New System.Windows.Forms.ComboBox()
        Me.BtnLimpiar = New System.Windows.Forms.Button()
        Me.Rb2021 = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Rb2023 = New System.Windows.Forms.RadioButton()
        Me.Rb2022 = New System.Windows.Forms.RadioButton()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(174, 122)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 17)
        Me.Label2.TabIndex = 1384
        Me.Label2.Text = "Al:"
        '
        'BtnCancelar
        '
        Me.BtnCancelar.Location = New System.Drawing.Point(211, 225)
        Me.BtnCancelar.Name = "BtnCancelar"
        Me.BtnCancelar.Size = New System.Drawing.Size(75, 23)
        Me.BtnCancelar.TabIndex = 1382
        Me.BtnCancelar.Text = "Cancelar"
        Me.BtnCancelar.UseVisualStyleBackColor = True
        '
        'BtnAceptar
        '
        Me.BtnAceptar.Location = New System.Drawing.Point(130, 225)
        Me.BtnAceptar.Name = "BtnAceptar"
        Me.BtnAceptar.Size = New System.Drawing.Size(75, 23)
        Me.BtnAceptar.TabIndex = 1381
        Me.BtnAceptar.Text = "Aceptar"
        Me.BtnAceptar.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 122)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 17)
        Me.Label3.TabIndex = 1380
        Me.Label3.Text = "Del:"
        '
        'DTPFechaFin
        '
        Me.DTPFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTPFechaFin.Location = New System.Drawing.Point(204, 122)
        Me.DTPFechaFin.Name = "DTPFechaFin"
        Me.DTPFechaFin.Size = New System.Drawing.Size(120, 20)
        Me.DTPFechaFin.TabIndex = 1379
        '
        'DTPFechaInicio
        '
        Me.DTPFechaInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTPFechaInicio.Location = New System.Drawing.Point(48, 122)
        Me.DTPFechaInicio.Name = "DTPFechaInicio"
        Me.DTPFechaInicio.Size = New System.Drawing.Size(120, 20)
        Me.DTPFechaInicio.TabIndex = 1378
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(-17, -5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(585, 70)
        Me.Panel1.TabIndex = 1377
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(29, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(317, 46)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Reporte de Ingredientes  y " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Materiales Utilizados (Reprocesos)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.Label4.Location = New System.Drawing.Point(11, 161)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(115, 17)
        Me.Label4.TabIndex = 1386
        Me.Label4.Text = "Tipo Reproceso:"
        '
        'CmbTipoProceso
        '
        Me.CmbTipoProceso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTipoProceso.FormattingEnabled = True
        Me.CmbTipoProceso.Items.AddRange(New Object() {"REPROCESO 1 Y PULPA", "REPROCESO 2", "TODO"})
        Me.CmbTipoProceso.Location = New System.Drawing.Point(14, 181)
        Me.CmbTipoProceso.Name = "CmbTipoProceso"
        Me.CmbTipoProceso.Size = New System.Drawing.Size(310, 21)
        Me.CmbTipoProceso.TabIndex = 1385
        '
        'BtnLimpiar
        '
        Me.BtnLimpiar.Image = CType(resources.GetObject("BtnLimpiar.Image"), System.Drawing.Image)
        Me.BtnLimpiar.Location = New System.Drawing.Point(292, 220)
        Me.BtnLimpiar.Name = "BtnLimpiar"
        Me.BtnLimpiar.Size = New System.Drawing.Size(35, 32)
        Me.BtnLimpiar.TabIndex = 1383
        Me.BtnLimpiar.UseVisualStyleBackColor = True
        '
        'Rb2021
        '
        Me.Rb2021.AutoSize = True
        Me.Rb2021.Location = New System.Drawing.Point(135, 84)
        Me.Rb2021.Name = "Rb2021"
        Me.Rb2021.Size = New System.Drawing.Size(49, 17)
        Me.Rb2021.TabIndex = 1412
        Me.Rb2021.TabStop = True
        Me.Rb2021.Text = "2021"
        Me.Rb2021.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.Label6.Location = New System.Drawing.Point(12, 83)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(109, 17)
        Me.Label6.TabIndex = 1411
        Me.Label6.Text = "Base de Datos:"
        '
        'Rb2023
        '
        Me.Rb2023.AutoSize = True
        Me.Rb2023.Location = New System.Drawing.Point(245, 84)
        Me.Rb2023.Name = "Rb2023"
        Me.Rb2023.Size = New System.Drawing.Size(82, 17)
        Me.Rb2023.TabIndex = 1410
        Me.Rb2023.TabStop = True
        Me.Rb2023.Text = "2023 - 2024"
        Me.Rb2023.UseVisualStyleBackColor = True
        '
        'Rb2022
        '
        Me.Rb2022.AutoSize = True
        Me.Rb2022.Location = New System.Drawing.Point(190, 84)
        Me.Rb2022.Name = "Rb2022"
        Me.Rb2022.Size = New System.Drawing.Size(49, 17)
        Me.Rb2022.TabIndex = 1409
        Me.Rb2022.TabStop = True
        Me.Rb2022.Text = "2022"
        Me.Rb2022.UseVisualStyleBackColor = True
        '
        'FrmMaterialIngredienteReproceso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(339, 264)
        Me.Controls.Add(Me.Rb2021)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Rb2023)
        Me.Controls.Add(Me.Rb2022)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CmbTipoProceso)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BtnLimpiar)
        Me.Controls.Add(Me.BtnCancelar)
        Me.Controls.Add(Me.BtnAceptar)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DTPFechaFin)
        Me.Controls.Add(Me.DTPFechaInicio)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FrmMaterialIngredienteReproceso"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmMaterialIngredienteReproceso"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' WithEvents is what lets a method attach to these controls' events with a Handles clause, as
    ''' Load does for the form itself.
    ''' </summary>
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtnLimpiar As System.Windows.Forms.Button
    Friend WithEvents BtnCancelar As System.Windows.Forms.Button
    Friend WithEvents BtnAceptar As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DTPFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTPFechaInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CmbTipoProceso As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' These three radio buttons pick the database, but the form holds only two connection string
    ''' fields, one for each of the two settings read above.
    ''' </summary>
    Friend WithEvents Rb2021 As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Rb2023 As System.Windows.Forms.RadioButton
    Friend WithEvents Rb2022 As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Runs once, when the form is first loaded and before it is shown.
    ''' </summary>
    Private Sub FrmMaterialIngredienteReproceso_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The designer text "2023 - 2024" shows only until Load runs; here the range is rewritten
        ' to end at the current year, so in 2026 it reads "2023 - 2026".
        Rb2023.Text = "2023 - " & Today.Year

        ' The form opens already cleared, so no database and no reprocess type are chosen until
        ' the user picks them.
        Limpiar()
    End Sub

    ''' <summary>
    ''' Resets only the visible inputs (dates, database choice and reprocess type) and leaves every
    ''' field declared above as it is.
    ''' </summary>
    Private Sub Limpiar()

        ' Today carries no time part, so both ends start on the same date.
        DTPFechaInicio.Value = Today
        DTPFechaFin.Value = Today

        ' All three buttons share the form as container, so they act as one group. Picking one
        ' later unchecks the others, and here none is left checked.
        Rb2021.Checked = False
        Rb2022.Checked = False
        Rb2023.Checked = False
        ' -1 leaves the list blank with no selected item. Because the style is DropDownList, the
        ' user can only choose one of the three listed types and cannot type another.
        CmbTipoProceso.SelectedIndex = -1

    End Sub

    Private Sub LlenarComboOrigen()

    End Sub

End Class
